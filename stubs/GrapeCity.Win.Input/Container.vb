' Stand-in for the Container control of the third-party GrapeCity.Win.Input library, which no
' registry here serves: a plain panel that holds the dialog's item buttons.
Public Class Container
    Inherits System.Windows.Forms.Panel
End Class
