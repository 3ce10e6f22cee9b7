Public Class Horarios
    Inherits Form
    Friend HorList As New ListBox
End Class
Public Class HabiXPerso
    Inherits Form
    Public DondeNoPudo As String = ""
    Friend lbOcupado As New Label
End Class
