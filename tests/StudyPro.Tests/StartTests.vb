''' <summary>
''' Checks that UserCheck shows the user form when no saved user file exists and takes the
''' organization from it. A later call reads the saved choice without showing the form. A FrmUser
''' subclass fills in the form and presses OK when it loads.
''' </summary>
Public Class StartTests

    ''' <summary>FrmUser as a new user answers it: picks the organization and OK.</summary>
    Private Class FrmUserAnswered
        Inherits FrmUser
        ''' <summary>
        ''' Set on load, so the test can tell whether UserCheck showed the form.
        ''' </summary>
        Public Asked As Boolean
        Public Answer As String
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Asked = True
            CboOrg.SelectedItem = Answer
            TxtDivision.Text = "Senior"
            ButOk.PerformClick()
        End Sub
    End Class

    <Fact>
    Public Sub FirstStartAsksTheOrganizationAndTheNextStartUsesIt()
        TestStart.Start()
        ' Deleting the saved user file makes this a first start.
        File.Delete(PathAppDataSettings & "\User" & ExtWithDot(EnumExt.txt))
        Dim First As New FrmUserAnswered With {.Answer = "CMA"}
        UserCheck(First, False)
        Assert.True(First.Asked)
        Assert.Equal(EnumOrgcodex.CMA, ModInfo.Orgcodex)

        ' Clearing the shared value shows that the second call restores CMA from the file,
        ' ignoring its AG answer.
        ModInfo.Orgcodex = EnumOrgcodex.None
        Dim Second As New FrmUserAnswered With {.Answer = "AG"}
        UserCheck(Second, False)
        Assert.False(Second.Asked)
        Assert.Equal(EnumOrgcodex.CMA, ModInfo.Orgcodex)
        ' Restores BBT, the organization TestStart sets for the other tests.
        ModInfo.Orgcodex = EnumOrgcodex.BBT
    End Sub

End Class
