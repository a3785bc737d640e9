' Stand-in for the TeeChart ActiveX commander (AxTeeChart.AxTeeCommander): a plain strip that keeps
' the link to its chart and nothing more.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class AxTeeCommander
    Inherits Control
    Implements ISupportInitialize

    ''' <summary>
    ''' The designer's saved control state; the stand-in does not use it.
    ''' </summary>
    Public Property OcxState As AxHost.State

    Public Property ChartLink As Object

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
