Imports System.Math
''' <summary>
''' The layout and title are set in the designer partial class.
''' </summary>
Public Class frmJoint
End Class
