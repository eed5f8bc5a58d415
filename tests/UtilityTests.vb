Imports DBReport

<Assembly: DisposeOpenForms>

Public Class UtilityTests

    <Fact>
    Public Sub ReadSettingStringIsScopedToItsSectionAndFallsBackToTheDefault()
        ' Both sections carry IsEnabled, so each lookup shows which section it read.
        Dim tmpContent As String = "[Basic]" & vbCrLf & "IsEnabled=1" & vbCrLf & vbCrLf & "[Aggregation]" & vbCrLf & "IsEnabled=0" & vbCrLf
        Dim tmpUtil As New SettingDNetUtil

        Assert.Equal("0", tmpUtil.ReadSettingString(tmpContent, "Aggregation", "IsEnabled", "x"))
        ' Section and key names match regardless of case.
        Assert.Equal("1", tmpUtil.ReadSettingString(tmpContent, "BASIC", "isenabled", "x"))
        ' A section that is absent yields the caller's default.
        Assert.Equal("x", tmpUtil.ReadSettingString(tmpContent, "Regression", "IsEnabled", "x"))
    End Sub

    <Fact>
    Public Sub TheLicenceDongleStandInRefuses()
        ' Both checks refuse, whatever arguments are passed.
        Assert.False(PPPMANUtil.PPP_FindX())
        Assert.False(PPPMANUtil.PPP_CheckX(4, 17, 4))
    End Sub

End Class

' Each test leaves no window open for the next: a window left behind paints, or closes on Application.Exit, with
' another test's settings.
<AttributeUsage(AttributeTargets.Assembly)>
Public Class DisposeOpenFormsAttribute
    Inherits Sdk.BeforeAfterTestAttribute

    Public Overrides Sub After(ByVal methodUnderTest As Reflection.MethodInfo)
        ' OpenForms is copied first because each Dispose removes a form from the collection during
        ' the loop.
        For Each tmpForm As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToArray()
            tmpForm.Dispose()
        Next
    End Sub
End Class
