' Saves the user's preferences when the main MDI form closes: the recent-file list, chart and
' column options, database paths, font settings and a fourteen-entry color palette. Each value
' comes from a variable the program holds and goes to per-user Visual Basic settings, in five
' sections. One error handler covers the whole run, so the saves form a single best-effort pass
' with no reporting.
Imports TeeChart
Imports TeeChart.Styles
Imports Steema.TeeChart
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs as the form starts to close. It never touches e.Cancel, so the form closes whether or
    ''' not the saves succeed.
    ''' </summary>
    Private Sub MDIForm1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The first failing call jumps straight to Err. Keys already written stay saved, the
        ' remaining keys keep their old stored values, and no message is shown.
        On Error GoTo Err
        ' SaveSetting stores each value as a string under the current user's Visual Basic program
        ' settings, with "ZaldeTodotNet" as the application and one subkey per section. Renaming
        ' an application, section or key name writes a new entry and leaves the old one in place.
        ' Only recent-file slots 1 to 4 are kept; index 0 is never saved.
        SaveSetting("ZaldeTodotNet", "Files", "File1", Filen(1))
        SaveSetting("ZaldeTodotNet", "Files", "File2", Filen(2))
        SaveSetting("ZaldeTodotNet", "Files", "File3", Filen(3))
        SaveSetting("ZaldeTodotNet", "Files", "File4", Filen(4))
        ' Chart display and column-mapping preferences all go in the Options section, each under
        ' its own key.
        SaveSetting("ZaldeTodotNet", "Options", "Precision", Prec1)
        SaveSetting("ZaldeTodotNet", "Options", "Size", GraphSize1)
        SaveSetting("ZaldeTodotNet", "Options", "DisplayLabels", DisplayLabels1)
        SaveSetting("ZaldeTodotNet", "Options", "SampleCol", SampleCol)
        SaveSetting("ZaldeTodotNet", "Options", "NameCol", NameCol)
        SaveSetting("ZaldeTodotNet", "Options", "SymbolCol", SymbolCol)
        SaveSetting("ZaldeTodotNet", "Options", "ColorCol", ColorCol)
        SaveSetting("ZaldeTodotNet", "Options", "BorderSize", BordSize1)
        SaveSetting("ZaldeTodotNet", "Options", "SymbolSize", SymbSize1)
        ' This value comes from a member of CIPW rather than from one of the form's own variables.
        SaveSetting("ZaldeTodotNet", "Options", "FeRatio", CIPW.FR)
        SaveSetting("ZaldeTodotNet", "Options", "XCol", XCol)
        SaveSetting("ZaldeTodotNet", "Options", "YCol", YCol)
        SaveSetting("ZaldeTodotNet", "Options", "ZCol", ZCol)
        SaveSetting("ZaldeTodotNet", "Options", "Z2Col", Z2Col)
        SaveSetting("ZaldeTodotNet", "Options", "XColBar", XColBar)
        SaveSetting("ZaldeTodotNet", "Options", "YColBar", YColBar)
        SaveSetting("ZaldeTodotNet", "Options", "ZColBar", ZColBar)
        SaveSetting("ZaldeTodotNet", "Options", "DefaultColor", DefaultColor)
        ' The key name differs from the variable it stores, so any loader must read "Grid" back
        ' into MRight.
        SaveSetting("ZaldeTodotNet", "Options", "Grid", MRight)
        SaveSetting("ZaldeTodotNet", "Options", "ValueFormat", ValueFormat1)
        SaveSetting("ZaldeTodotNet", "Options", "Tables", DTables)
        ' The Paths section holds one database location per key. Key names such as "Economic
        ' Minerals" contain spaces, which the settings store accepts.
        SaveSetting("ZaldeTodotNet", "Paths", "Minerals", dbasePathmin)
        SaveSetting("ZaldeTodotNet", "Paths", "Economic Minerals", dbasePathemin)
        SaveSetting("ZaldeTodotNet", "Paths", "Petrographic", dbasePathpet)
        SaveSetting("ZaldeTodotNet", "Paths", "Geochemical", dbasePathgchem)
        SaveSetting("ZaldeTodotNet", "Paths", "RFMinerals", dbasePathrfmin)
        SaveSetting("ZaldeTodotNet", "Paths", "XRD", dbasePathxrd)
        SaveSetting("ZaldeTodotNet", "Options", "SymbolSolid", SymbolSolid)
        SaveSetting("ZaldeTodotNet", "Options", "Tickmarks", Tickmarks1)
        SaveSetting("ZaldeTodotNet", "Options", "FieldLines", Fieldlines1)
        ' Each chart font is stored as separate name, bold, size, italic and color keys, so a
        ' loader must rebuild the font from all of them.
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesTFont1", AxesTFont1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesTFontBold1", AxesTFontBold1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesTFontSize1", AxesTFontSize1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesTFontItalic1", AxesTFontItalic1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesTFontColor1", AxesTFontColor1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesTFontSize1", AxesTFontSize1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesFont1", AxesFont1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesFontBold1", AxesFontBold1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesFontSize1", AxesFontSize1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesFontItalic1", AxesFontItalic1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesFontColor1", AxesFontColor1)
        SaveSetting("ZaldeTodotNet", "Fonts", "AxesFontSize1", AxesFontSize1)
        SaveSetting("ZaldeTodotNet", "Fonts", "TitleFont1", TitleFont1)
        SaveSetting("ZaldeTodotNet", "Fonts", "TitleFontBold1", TitleFontBold1)
        SaveSetting("ZaldeTodotNet", "Fonts", "TitleFontSize1", TitleFontSize1)
        SaveSetting("ZaldeTodotNet", "Fonts", "TitleFontItalic1", TitleFontItalic1)
        SaveSetting("ZaldeTodotNet", "Fonts", "TitleFontColor1", TitleFontColor1)
        ' Palette entries 1 to 14 are saved, and ColSet1(0) is not, matching the way the file list
        ' skips slot 0.
        SaveSetting("ZaldeTodotNet", "Colors", "Color1", ColSet1(1))
        SaveSetting("ZaldeTodotNet", "Colors", "Color2", ColSet1(2))
        SaveSetting("ZaldeTodotNet", "Colors", "Color3", ColSet1(3))
        SaveSetting("ZaldeTodotNet", "Colors", "Color4", ColSet1(4))
        SaveSetting("ZaldeTodotNet", "Colors", "Color5", ColSet1(5))
        SaveSetting("ZaldeTodotNet", "Colors", "Color6", ColSet1(6))
        SaveSetting("ZaldeTodotNet", "Colors", "Color7", ColSet1(7))
        SaveSetting("ZaldeTodotNet", "Colors", "Color8", ColSet1(8))
        SaveSetting("ZaldeTodotNet", "Colors", "Color9", ColSet1(9))
        SaveSetting("ZaldeTodotNet", "Colors", "Color10", ColSet1(10))
        SaveSetting("ZaldeTodotNet", "Colors", "Color11", ColSet1(11))
        SaveSetting("ZaldeTodotNet", "Colors", "Color12", ColSet1(12))
        SaveSetting("ZaldeTodotNet", "Colors", "Color13", ColSet1(13))
        SaveSetting("ZaldeTodotNet", "Colors", "Color14", ColSet1(14))
' Both normal completion and any error reach this label, which ends the handler with no cleanup.
Err:
    End Sub
End Class
