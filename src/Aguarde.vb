' Declares an empty public class under strict, explicit-declaration compiler options.
Option Explicit On
Option Strict On

''' <summary>
''' Has no members, so instances hold no state.
''' </summary>
Public Class Aguarde

End Class
