' Stand-in for the parts of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility)
' that AgendaPrep calls; that library is not to be had here. Only the called members are written.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' A control array of panels, as frmSplash's designer builds it: each panel is kept under its
    ''' index.
    ''' </summary>
    Public Class PanelArray
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly panels As New Dictionary(Of Short, Panel)

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal o As Panel, ByVal Index As Short)
            panels(Index) = o
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Module Support
        ''' <summary>Shows a form; style 1 shows it as a modal dialog of its owner.</summary>
        Public Sub ShowForm(ByVal Form As Form, Optional ByVal Modal As Integer = 0, Optional ByVal OwnerForm As Form = Nothing)
            If Modal = 1 Then
                Form.ShowDialog(OwnerForm)
            Else
                Form.Show(OwnerForm)
            End If
        End Sub
    End Module

End Namespace
