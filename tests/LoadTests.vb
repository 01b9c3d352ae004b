Imports Microsoft.Office.Core

Public Class LoadTests
    <Fact>
    Public Sub OnConnectionReadsTheCadInfoFileIntoTheListsAndDeletesIt()
        Connect()
        OnUi(Sub()
                 Assert.Equal({"DOOR", "WINDOW"}, BlkTagArray.Skip(1).Select(Function(b) b.BlockName))
                 Assert.Equal({"TYPE", "WIDTH"}, BlkTagArray(1).TagArray.Skip(1))
                 Assert.Equal({"LWPOLYLINE", "CIRCLE"}, AreaEntsArray.Skip(1))
                 Assert.Equal({"LWPOLYLINE", "CIRCLE", "LINE"}, LengthEntsArray.Skip(1))
                 Assert.Equal({"*All*", "0", "A-DOOR", "A-GLAZ", "A-WALL"}, LayerArray.Skip(1))
                 Assert.False(IO.File.Exists(IO.Path.Combine(IO.Path.GetTempPath(), INFOFILE)))
             End Sub)
    End Sub
End Class
