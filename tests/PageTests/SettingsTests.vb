''' <summary>Settings every page reads on each request: changed only while no other test runs.</summary>
<CollectionDefinition("Settings", DisableParallelization:=True)>
Public Class SettingsCollection
End Class

''' <summary>Jobs 7 and 10 with the optional mandatory flags (pregnancy duration, delivery) set to Y.</summary>
<Collection("Settings")>
Public Class SettingsTests

    <Fact>
    Public Sub MandatoryDurationAndDelivery_AreRefusedMissing()
        Scalar("UPDATE birth_mandatory SET brn_pregduration = 'Y', dl_code = 'Y'")
        Try
            Dim page = ChildTests.WithMother("1", "1")
            ChildTests.FillChild(page)
            ChildTests.AddRow(page, "rptChildDetails")
            Assert.Equal("Please enter Delivery", ChildTests.Warning(page))
            Assert.Empty(page.Values("hdPatientNo"))
            ChildTests.SetCell(page, "rptChildDetails", "txtdelivery", "Normal")
            ChildTests.SetCell(page, "rptChildDetails", "hidFootDelivery", "NOR")
            ChildTests.AddRow(page, "rptChildDetails")
            Assert.Single(page.Values("hdPatientNo"))

            JobTests.AddDoctor(page, "Dr. Asha Menon", "D1")
            page.SetValue("txtpregduration", "")
            page.PostEvent("btnSave")
            Assert.Equal("Please enter Pregnancy Duration", ChildTests.Warning(page))
        Finally
            Scalar("UPDATE birth_mandatory SET brn_pregduration = 'N', dl_code = 'N'")
        End Try
    End Sub
End Class
