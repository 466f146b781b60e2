Imports System.IO
Imports System.Reflection

''' <summary>
''' Starts 005 as its own start does: what My.MyApplication's Startup does before the main form is
''' made (product names, registry keys, the command line into CommandoZeile, the helper objects,
''' the language texts), then Start made and shown as OnCreateMainForm and Run do. Start_Load reads
''' the command line only from GB_Helper.CommandoZeile, which Startup fills from CommandLineArgs;
''' here the arguments are put there the same way.
''' </summary>
Friend Module Zentalio

    ''' <summary>The earlier instance that Startup finds running (PrevPrcs); Nothing as in a fresh process.</summary>
    Friend Earlier As Process

    Function Open(ParamArray args() As String) As Start
        Product.GUID = "{571f2924-3db3-4fa4-b80f-c63bcb103db1}"
        Product.Name = "ZENTALIO"
        RegKey = "Software\DordaVia\ZENTALIO"
        RegCu = "Software\DordaVia\" & Product.GUID
        ' Module1 (PrevPrcs, HelpFile) is Friend: as in a fresh process, HelpFile is not set.
        Module1Field("PrevPrcs").SetValue(Nothing, Earlier)
        Module1Field("HelpFile").SetValue(Nothing, Nothing)
        CommandoZeile = Split(Join(args.Select(Function(a) Trim(a)).ToArray(), "|"), "|", , CompareMethod.Binary)
        Init_Variablen()
        GBSelStyle = 1
        GBReg = New GB_Registry()
        GBFF = New GB_Filefunctions()
        GBInet = New GB_Internet()
        GBDB = New GB_Datenbank()
        GBFunc = New GB_Functions()
        If args.Any(Function(a) LCase(Trim(a)) = "/resetsettings") Then GBReg.DeleteKey(HKey.HKCU, RegCu)
        GBReg.WriteString(HKey.HKCU, RegCu, "", Product.Name)
        InitLang()

        Dim f As New Start()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function Module1Field(name As String) As FieldInfo
        Return GetType(Start).Assembly.GetType("ZENTALIO.Module1").GetField(name, BindingFlags.Static Or BindingFlags.Public)
    End Function

    ''' <summary>A copy of tests/data/Test.zentalio in a new temp folder (the program writes into it).</summary>
    Function ArchiveCopy(Optional folder As String = "", Optional name As String = "Test.zentalio") As String
        Dim dir = Path.Combine(Path.GetTempPath(), "zentalio-tests", Guid.NewGuid().ToString("N"), folder)
        Directory.CreateDirectory(dir)
        Dim p = Path.Combine(dir, name)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Test.zentalio"), p)
        Return p
    End Function

    ''' <summary>A control or component of a form by its designer name.</summary>
    Function Part(Of T)(owner As Object, name As String) As T
        Const all = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Return CType(owner.GetType().GetProperty(name, all).GetValue(owner), T)
    End Function

    Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Sub Close(f As Form)
        f.Close()
        Application.DoEvents()
    End Sub

End Module
