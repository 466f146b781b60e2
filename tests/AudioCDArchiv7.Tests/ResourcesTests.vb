Imports System.Reflection
Imports System.Resources

' The resources of 001 and 005: every form can be built from its own resources, and 001's sounds play.
Public Class ResourcesTests

    ''' <summary>
    ''' Only concrete Form subclasses with a public parameterless constructor are returned, because
    ''' Activator.CreateInstance in the test needs one. Abstract forms and forms whose constructors
    ''' take arguments are skipped, not counted as failures.
    ''' </summary>
    Private Shared Function FormTypes(program As Assembly) As IEnumerable(Of Type)
        Return program.GetTypes().Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing)
    End Function

    <Fact>
    Public Sub EveryFormOfBothProgramsIsBuiltFromItsResources()
        Dim failed As New List(Of String)
        Dim built = 0
        For Each program In {GetType(frmMain).Assembly, GetType(ZENTALIO.Start).Assembly}
            For Each t In FormTypes(program)
                Dim f As Form
                Try
                    ' A constructor's exception arrives wrapped in a TargetInvocationException.
                    ' Only a missing manifest resource or a type that cannot load is collected in
                    ' failed; any other exception escapes and fails the test directly.
                    f = CType(Activator.CreateInstance(t), Form)
                    built += 1
                Catch ex As TargetInvocationException When TypeOf ex.InnerException Is MissingManifestResourceException OrElse TypeOf ex.InnerException Is TypeLoadException
                    failed.Add(t.FullName & ": " & ex.InnerException.Message)
                    Continue For
                End Try
                ' A form's own Disposed handler may need the program's start (005's Start does); that is not a resource matter.
                Try : f.Dispose() : Catch ex As NullReferenceException : End Try
            Next
        Next
        Assert.Empty(failed)
        ' This lower bound keeps the test from passing trivially when FormTypes finds few forms
        ' and failed stays empty.
        Assert.True(built > 60, built & " forms built")
    End Sub

    <Fact>
    Public Sub TheProgramsSoundsPlay()
        Dim rm As New ResourceManager("AudioCDArchiv7.Resources", GetType(frmMain).Assembly)
        ' The Where keeps only stream-valued entries of the invariant resource set. String and
        ' image entries drop out, so exactly five sounds must remain.
        Dim sounds = rm.GetResourceSet(Globalization.CultureInfo.InvariantCulture, True, True).Cast(Of DictionaryEntry)().Where(Function(e) TypeOf e.Value Is IO.Stream).ToList()
        Assert.Equal(5, sounds.Count)
        Dim audio As New Microsoft.VisualBasic.Devices.Audio
        For Each s In sounds
            audio.Play(CType(s.Value, IO.Stream), AudioPlayMode.WaitToComplete)
        Next
    End Sub
End Class
