' Shows Dia_Touch選択 as a caller does and prints the choice:
' Example.exe CONNECTIONSTRING 検索TYPE [ITEM区分 [開始ITEMCD [終了ITEMCD]]]
Module Program
    Sub Main(args As String())
        Dim dlg As New Dia_Touch選択
        dlg.ConnectionString = args(0)
        dlg.検索TYPE = [Enum].Parse(GetType(Dia_Touch選択.en選択TYPE), args(1))
        If args.Length > 2 Then dlg.ITEM区分 = args(2)
        If args.Length > 3 Then dlg.開始ITEMCD = CInt(args(3))
        If args.Length > 4 Then dlg.終了ITEMCD = CInt(args(4))
        dlg.ShowDialog()
        Console.WriteLine("確定=" & dlg.確定)
        Console.WriteLine("クリア=" & dlg.クリア)
        Console.WriteLine("ITEMCD=" & dlg.ITEMCD)
        Console.WriteLine("ITEM名称=" & dlg.ITEM名称)
        Console.WriteLine("ITEM略称=" & dlg.ITEM略称)
        Console.WriteLine("ITEM単価=" & dlg.ITEM単価)
    End Sub
End Module
