Imports System.Reflection
Imports System.Windows.Forms
Imports BRIVORIO.CustomTechControls
Imports EspritConstants
Imports ValvaFen
Imports Xunit

' 040: the parameter controls of 048's tool dialog on a window, bound to a technology of the host
' stand-in (its parameters, and the values the host lists for a parameter in
' bin/Data/Technology/Flyouts.xml). In the Registry collection so that its windows never run beside
' another test's.
<Collection("Registry")>
Public Class CustomTechControlsTests
    Implements IDisposable

    Private ReadOnly Window As New Form With {.Width = 500, .Height = 200}
    Private ReadOnly Tech As TechnologyClass = CType(New TechnologyUtility().CreateTechnology(espTechnologyType.espTechnologyMillTool, espUnitType.espMetric), TechnologyClass)

    Public Sub New()
        ' The spinning tool's own diameter parameter, as 048 adds it.
        Tech.AddClCode(4100, espTechnologyCodeType.espReal, "TD").Caption = "Geometry|Tool Diameter (D)"
        Tech(4100).Value = 12.5
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
    End Sub

    Private Function Place(Of T As Control)(ByVal c As T) As T
        Window.Controls.Add(c)
        Window.Show()
        Application.DoEvents()
        Return c
    End Function

    <Fact>
    Public Sub TextParameterShowsItsCaptionAndStoresTheNumberTyped()
        Dim diameter As ESPRITParameterText = Place(New ESPRITParameterText With {.CLCode = 4100, .TrailingDigits = 4})
        diameter.InitializeControl(Tech)
        Assert.Equal("Tool Diameter (D)", diameter.LabelCaption.Text)
        Assert.Equal("Tool Diameter (D)", diameter.Caption)
        Assert.Equal("12.5000", diameter.CustomTextBox1.Text)
        diameter.CustomTextBox1.Text = "14,5"
        Assert.Equal("14.5000", diameter.CustomTextBox1.Text)
        Assert.Equal(14.5, CDbl(Tech(4100).Value))
    End Sub

    <Fact>
    Public Sub TextParameterKeepsTextAsTypedAndLeavesAnUnknownCodeAlone()
        ' A text parameter (the tool ID) takes the Text style: no number is made of it.
        Dim id As ESPRITParameterText = Place(New ESPRITParameterText With {.CLCode = 498})
        id.InitializeControl(Tech)
        Assert.Equal(CustomTextBox.Style.Text, id.CustomTextBox1.TextStyle)
        id.CustomTextBox1.Text = "T 12,5"
        Assert.Equal("T 12,5", Tech(498).Value)
        ' A code the technology lacks: no caption, no value, nothing written.
        Dim unknown As ESPRITParameterText = Place(New ESPRITParameterText With {.CLCode = 9999})
        unknown.InitializeControl(Tech)
        unknown.CustomTextBox1.Text = "3"
        Assert.Equal("Label1", unknown.LabelCaption.Text)
        Assert.Equal("", unknown.Value)
        Assert.False(Tech.HasClCode(9999))
    End Sub

    <Fact>
    Public Sub EnumParameterListsTheHostsValuesAndStoresTheChosenOne()
        Dim unit As ESPRITParameterEnum = Place(New ESPRITParameterEnum With {.CLCode = 813})
        Dim chosen As New List(Of String)
        AddHandler unit.OnValueChanged, Sub(s, e) chosen.Add(e.CustomParameterItem.Name)
        unit.InitializeControl(Tech)
        Assert.Equal("NC Unit", unit.LabelName.Text)
        Assert.Equal({"Inch", "Metric"}, unit.CustomParameterCombo1.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
        Assert.Equal("Metric", unit.GetText())
        unit.CustomParameterCombo1.SelectedIndex = 0
        Assert.Equal(70, CInt(Tech(813).Value))
        Assert.Equal("Inch", chosen.Last())
    End Sub

    <Fact>
    Public Sub EnumParameterWithIconsOffersAPictureGridAndAnUnknownCodeIsReported()
        Dim orientation As ESPRITParameterEnum = Place(New ESPRITParameterEnum With {.CLCode = 402, .ShowIcons = True})
        orientation.InitializeControl(Tech)
        Dim grid As New List(Of Point)
        ' The click opens the grid of the ten values, three to a row; the user picks the third.
        Using New Dialogs(DialogResult.OK, Sub(w)
                                               Dim buttons = w.Controls.OfType(Of Button)().ToList()
                                               grid.AddRange(buttons.Select(Function(b) b.Location))
                                               buttons(2).PerformClick()
                                           End Sub)
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(orientation.CustomParameterCombo1, {EventArgs.Empty})
        End Using
        Assert.Equal(10, grid.Count)
        Assert.Equal({New Point(0, 0), New Point(66, 0), New Point(132, 0), New Point(0, 66)}, grid.Take(4).ToArray())
        Assert.Equal(13, CInt(Tech(402).Value))
        Assert.True(Window.Enabled)

        Dim unknown As ESPRITParameterEnum = Place(New ESPRITParameterEnum With {.CLCode = 9999, .ParameterName = "Coolant"})
        Using d As New Dialogs(DialogResult.OK)
            unknown.InitializeControl(Tech)
            Application.DoEvents()
            Assert.Contains(d.Shown, Function(m) m.Contains("Invalid CLCode") AndAlso m.Contains("Coolant CLCode 9999"))
        End Using
        Assert.Equal("Label1", unknown.LabelName.Text)
    End Sub

End Class
