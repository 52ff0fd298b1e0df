' Checks which name a layer marker reports: its default display name while UseDefaultDisplayName
' is set, and the user's own name otherwise.
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Public Class LayerMarkerTests

    <Fact>
    Public Sub GetDisplayName_UseDefaultDisplayNameSet_GivesDisplayName()
        Dim marker As New LayerMarker With {.DisplayName = "Main Logic", .HasUserChangeableName = True, .UseDefaultDisplayName = True, .UserDisplayName = ""}

        Assert.Equal("Main Logic", marker.GetDisplayName())
    End Sub

    <Fact>
    Public Sub GetDisplayName_UserNameInUse_GivesUserName()
        ' DisplayName is still filled in here, yet with UseDefaultDisplayName False the user name
        ' wins.
        Dim marker As New LayerMarker With {.DisplayName = "Main Logic", .HasUserChangeableName = True, .UseDefaultDisplayName = False, .UserDisplayName = "Pumps"}

        Assert.Equal("Pumps", marker.GetDisplayName())
    End Sub
End Class
