Imports GalteZa
Imports GalteZa.Common

Public Class LibraryTests

    <Fact>
    Public Sub Registry_KeepsValuesPerApplication_AndWritesDefaultsWhenAsked()
        Dim reg As New DLRegistry With {.AppName = "RegistryTest"}
        ' When the last argument is False, the default is returned but not stored, so a new
        ' instance for the same AppName reads Nothing. When it is True, the default is written, so
        ' a later read ignores the default "other".
        Assert.Equal("127.0.0.1", reg.GetValue("Server_Address", "127.0.0.1", False))
        Assert.Null(New DLRegistry With {.AppName = "RegistryTest"}.GetValue("Server_Address"))
        Assert.Equal("sa", reg.GetValue("Username", "sa", True))
        Assert.Equal("sa", New DLRegistry With {.AppName = "RegistryTest"}.GetValue("Username", "other"))
        ' A Single stored as DWord reads back as the integer 11.
        reg.SetValue("TreeFontSize", 11.0F, Microsoft.Win32.RegistryValueKind.DWord)
        Assert.Equal(11, reg.GetValue("TreeFontSize"))
        ' An enum value is stored as its member name. That is a form that Enum.TryParse in
        ' InitRepositorySQLConnection accepts.
        reg.SetValue("Authentication_Type", SQLLibConnectionSettings.Authentication_Type_Enum.Integrated_Security)
        Assert.Equal("Integrated_Security", reg.GetValue("Authentication_Type"))
        ' Values are kept separately for each AppName.
        Assert.Null(New DLRegistry With {.AppName = "OtherApp"}.GetValue("Username"))
    End Sub

    <Fact>
    Public Sub ProductInfo_ReadsInstalledProductsFromTheRegistry()
        Dim info As New DLProductInfo
        Assert.False(info.IsProductInstalled(DLProductInfo.ProductsEnum.LogTableViewer))
        Assert.Equal("http://galteza.com/logtableviewer", DLProductInfo.GetProductWebPage(DLProductInfo.ProductsEnum.LogTableViewer))
        Dim exe As String = Path.GetTempFileName()
        ' InitReg records the executable path under the "ClipTable" branch. Deleting that file
        ' makes IsProductInstalled return False again, so the check needs the file to exist.
        Call New DLProjectWrapper().InitReg("ClipTable", exe)
        Dim tile As DLProductInfo.ProductsEnum = [Enum].Parse(GetType(DLProductInfo.ProductsEnum), "ProductEnumClipTable")
        Assert.True(info.IsProductInstalled(tile))
        Assert.Equal(exe, info.GetProductExecutable(DLProductInfo.ProductsEnum.ClipTable))
        Assert.Equal("ClipTable", DLProductInfo.ProductEnumToRegistryBranchName(tile))
        File.Delete(exe)
        Assert.False(info.IsProductInstalled(tile))
    End Sub

    <Fact>
    Public Sub CommonFunctions_ReadCommandLineValues()
        Dim f As New DLCommonFunctions
        Dim args As String() = {"/user:bob", "/connect:{0F8FAD5B-D9CB-469F-A165-70867728950E}"}
        ' The key matches the whole switch name regardless of case and returns the full argument.
        ' A shorter prefix such as "/con" gives Nothing, and ParseCommandLineValues returns only
        ' the text after the colon.
        Assert.Equal("/connect:{0F8FAD5B-D9CB-469F-A165-70867728950E}", f.ParseCommandLineArgs(args, "/CONNECT"))
        Assert.Null(f.ParseCommandLineArgs(args, "/con"))
        Assert.Equal("bob", f.ParseCommandLineValues(args, "/user"))
        Assert.True(f.IsGuid("0F8FAD5B-D9CB-469F-A165-70867728950E"))
        Assert.False(f.IsGuid("bob"))
        ' inArray compares without regard to case.
        Assert.True(f.inArray({"master", "msdb"}, "MSDB"))
        Dim panel As New Panel
        panel.Controls.Add(New Label)
        ' SetCursorNested sets the cursor on child controls as well as on the panel.
        f.SetCursorNested(panel, Cursors.WaitCursor)
        Assert.Equal(Cursors.WaitCursor, panel.Controls(0).Cursor)
    End Sub

    <Fact>
    Public Sub Effects_DrawTheNumberAndMixColours()
        Dim fx As New Effects.DLEffects(Nothing)
        ' Both results fit a linear mix: 200 + (0 − 200) × 50 / 100 = 100, and 155 + (255 − 155) ×
        ' 100 / 100 = 255.
        Assert.Equal(CByte(100), fx.CalcColorDiff(200, 0, 50))
        Assert.Equal(CByte(255), fx.CalcColorDiff(155, 255, 100))
        Dim icon As New Bitmap(20, 20)
        Dim numbered As Bitmap = fx.embedNumberInIcon(7, icon, Color.Red, Color.White)
        ' embedNumberInIcon draws on a new bitmap. The source pixel at 16,15 stays transparent
        ' while the result's pixel there is drawn.
        Assert.NotSame(icon, numbered)
        Assert.Equal(0, icon.GetPixel(16, 15).A)
        Assert.NotEqual(0, numbered.GetPixel(16, 15).A)
    End Sub

End Class
