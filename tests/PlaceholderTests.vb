' Placeholder test (the lead replaces it): the form resources load from the built program.
Public Class PlaceholderTests

    <Fact>
    Public Sub FormResourcesLoad()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(Global.FenvaZo.frmJobScript))
        Dim img = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Assert.Equal(16, img.Width)
    End Sub

End Class
