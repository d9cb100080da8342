''' <summary>
''' For each listed DAL_MiscTrans class, reads the private objTxn field by reflection from two fresh
''' instances. It checks that the first is set and that the two are distinct objects, so every
''' instance builds its own helper rather than sharing one.
''' </summary>
Public Class DAL_MiscTransTests

    <Fact>
    Public Sub EachInstanceBuildsItsOwnHelpers()
        For Each TypeObj In {GetType(DAL_MiscTrans), GetType(DAL_MiscTrans_BPV), GetType(DAL_MiscTrans_BPVRO),
                             GetType(DAL_MiscTrans_BPVSO), GetType(DAL_MiscTrans_BRV), GetType(DAL_MiscTrans_BRVRO),
                             GetType(DAL_MiscTrans_BRVSO), GetType(DAL_MiscTrans_BRV_bulk), GetType(DAL_MiscTrans_CPV),
                             GetType(DAL_MiscTrans_CPVSO), GetType(DAL_MiscTrans_bulk)}
            Dim FieldObj = TypeObj.GetField("objTxn", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim First = FieldObj.GetValue(Activator.CreateInstance(TypeObj))
            Assert.NotNull(First)
            Assert.NotSame(First, FieldObj.GetValue(Activator.CreateInstance(TypeObj)))
        Next
    End Sub

End Class
