Public Class EquiposM33
    Inherits Form
    Friend inSerie As New TextBox
    Friend DescriEquipo As New Label
End Class
Public Class EquiposRegis
    Inherits Form
    Friend inSerie As New TextBox
    Friend DescriEquipo As New Label
End Class
Public Class EquiposLT8
    Inherits Form
    Friend inSerie As New TextBox
    Friend DescriEquipo As New Label
End Class
Public Class EquiposZK
    Inherits Form
    Friend inSerie As New TextBox
    Friend DescriEquipo As New Label
End Class
Public Class Horarios
    Inherits Form
    Friend HorList As New ListBox
End Class
Public Class HabiXPerso
    Inherits Form
    Public DondeNoPudo As String = ""
    Friend lbOcupado As New Label
End Class
