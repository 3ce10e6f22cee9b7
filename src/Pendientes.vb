Public Class HabiXPerso
    Inherits Form
    Public DondeNoPudo As String = ""
    Friend lbOcupado As New Label
End Class
