Option Strict Off
Option Explicit On
Imports System
Imports System.Threading
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region
End Class
