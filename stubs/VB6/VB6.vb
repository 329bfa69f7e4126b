' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not to be
' had here: only the members that frmMain calls.
Namespace VB6
    Public Module Support
        Public Sub ShowForm(ByVal Form As System.Windows.Forms.Form, ByVal Modal As Integer, ByVal OwnerForm As System.Windows.Forms.Form)
            If Modal = 1 Then
                Form.ShowDialog(OwnerForm)
            Else
                Form.Show(OwnerForm)
            End If
        End Sub

        Public Function ToPixelsUserHeight(ByVal Height As Double, ByVal ScaleHeight As Double, ByVal OriginalHeightInPixels As Integer) As Integer
            Return Height * OriginalHeightInPixels / ScaleHeight
        End Function

        Public Function ToPixelsUserY(ByVal Y As Double, ByVal ScaleTop As Double, ByVal ScaleHeight As Double, ByVal OriginalHeightInPixels As Integer) As Integer
            Return (Y - ScaleTop) * OriginalHeightInPixels / ScaleHeight
        End Function
    End Module
End Namespace
