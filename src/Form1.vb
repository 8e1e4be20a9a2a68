''' <summary>
''' Launcher window whose two buttons show the Chainsaw file-splitter and the Bandage file-joiner.
''' </summary>
Public Class Form1

    Private Sub OpenChainsaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenChainsaw.Click
        ' Uses the default form instance, so repeated clicks show one window.
        Chainsaw.Show()
    End Sub

    Private Sub OpenBandage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenBandage.Click
        Bandage.Show()
    End Sub

End Class
