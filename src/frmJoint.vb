Imports System.Math
''' <summary>
''' The layout and title are set in the designer partial class.
''' </summary>
Partial Public Class frmJoint
End Class
