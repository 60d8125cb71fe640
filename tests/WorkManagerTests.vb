Public Class WorkManagerTests

    ' Runs WorkManager as MainForm's DoWork does, with the flags in MainForm's check box order.
    Private Shared Function Run(ByVal text As String, ByVal fixOffGrid As Boolean, ByVal fixOffset As Boolean, _
                                ByVal findNonTransformed As Boolean, ByVal skipMetadata As Boolean) As WorkManager
        Dim manager As New WorkManager(New WorkParams(text, fixOffGrid, fixOffset, findNonTransformed, skipMetadata))
        manager.ParseText()
        Return manager
    End Function

    <Fact>
    Sub RemoveDuplicatesKeepsOneActorPerName()
        Dim manager = Run("Begin Map
Begin Actor Class=Light Name=Light0
    bHidden=True
End Actor
Begin Actor Class=Light Name=Light0
    bHidden=False
End Actor
Begin Actor Class=Brush Name=Brush0
    CsgOper=CSG_Add
End Actor
Begin Actor Class=Brush Name=Brush0
    Begin PolyList
    End PolyList
End Actor
End Map", False, True, False, False)
        Dim output = manager.ProcessedActors

        Assert.Contains("Light0 is a duplicate actor.", manager.ResultString)
        Assert.Contains("Brush0 is a duplicate actor.", manager.ResultString)
        Assert.Contains("bHidden=True", output)
        Assert.DoesNotContain("bHidden=False", output)
        Assert.Contains("Begin PolyList", output)
        Assert.DoesNotContain("CsgOper", output)
        Assert.Equal(4, manager.ProcessedEntries)
        Assert.Equal(2, manager.CorruptEntries)
        Assert.StartsWith("Begin Map" & Environment.NewLine, output)
        Assert.EndsWith("End Actor" & Environment.NewLine & "End Map" & Environment.NewLine, output)
        Assert.Equal(1, output.Split({"Begin Map"}, StringSplitOptions.None).Length - 1)
    End Sub
End Class
