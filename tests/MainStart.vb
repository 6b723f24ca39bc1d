Imports System.Reflection

''' <summary>
''' Starts a design program's main window (red or blue) as frmMain_Load does after its licence
''' check, without passing the check: the same steps in the same order, on the program's own
''' members. Its database is copied to the user folder and opened, as on a real start.
''' </summary>
Friend Module MainStart
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>The type named in the program's namespace, e.g. Program(frm, "gDefine").</summary>
    Friend Function Program(frm As Object, name As String) As Type
        Return frm.GetType().Assembly.GetType(frm.GetType().Namespace & "." & name)
    End Function

    ''' <summary>Calls a method of an object (or of a module, given its Type); omitted optional arguments take their defaults.</summary>
    Friend Function Run(target As Object, name As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, DirectCast(target, Type), target.GetType())
        Dim m As MethodInfo = t.GetMethods(Flags).First(Function(x) x.Name = name AndAlso x.GetParameters().Length >= args.Length)
        Dim all(m.GetParameters().Length - 1) As Object
        For i As Integer = 0 To all.Length - 1
            all(i) = If(i < args.Length, args(i), Type.Missing)
        Next
        Return m.Invoke(If(TypeOf target Is Type, Nothing, target), all)
    End Function

    ''' <summary>Reads a field or property (controls are WithEvents properties).</summary>
    Friend Function Member(target As Object, name As String) As Object
        Dim t As Type = If(TypeOf target Is Type, DirectCast(target, Type), target.GetType())
        Dim obj As Object = If(TypeOf target Is Type, Nothing, target)
        Dim p As PropertyInfo = t.GetProperty(name, Flags)
        If p IsNot Nothing Then Return p.GetValue(obj)
        Return t.GetField(name, Flags).GetValue(obj)
    End Function

    Friend Sub SetMember(target As Object, name As String, value As Object)
        Dim t As Type = If(TypeOf target Is Type, DirectCast(target, Type), target.GetType())
        Dim obj As Object = If(TypeOf target Is Type, Nothing, target)
        Dim p As PropertyInfo = t.GetProperty(name, Flags)
        If p IsNot Nothing Then p.SetValue(obj, value) Else t.GetField(name, Flags).SetValue(obj, value)
    End Sub

    ''' <summary>frmMain_Load after licenseCheck, step by step.</summary>
    Friend Function Start(frm As Form) As Form
        Dim gDefine As Type = Program(frm, "gDefine")
        Dim gCommon As Type = Program(frm, "gCommon")
        Run(frm, "initSetup")
        Dim setClm As Integer() = Member(frm, "g_nSetClm")
        setClm(1) = 16 : setClm(2) = 11 : setClm(3) = 11
        Dim tabs As TabControl = Member(frm, "TabControl1")
        Select Case CInt(Member(gDefine, "m_nHybrid"))
            Case 1
                tabs.TabPages.Remove(Member(frm, "tpgPillarGraph"))
            Case 2
                tabs.TabPages.Remove(Member(frm, "tpgAnchor"))
                Member(frm, "grpAnchor").Top = Member(frm, "grpBase").Top
                Member(frm, "grpBase").Visible = False
                Dim loc As String() = Member(gDefine, "m_strColumnLoc")
                loc(0) = "一般柱" : loc(1) = "一般柱" : loc(2) = "一般柱" : loc(3) = "独立柱"
                Member(frm, "btnBaseInfo").Visible = False
        End Select
        Run(frm, "installerDBUpdateCheck")
        SetMember(gCommon, "m_fc", Activator.CreateInstance(Program(frm, "fzFunc")))
        Run(gCommon, "initHashTable")
        For Each g As String() In {New String() {"ginCalreLin", "picCalreLinGraph"}, New String() {"ginPillar", "picPillarGraph"}, New String() {"ginPlan", "picPillarPlan"}}
            Dim args() As Object = {Nothing, Member(frm, g(1))}
            gCommon.GetMethod("initGraph", Flags).Invoke(Nothing, args)
            SetMember(frm, g(0), args(0))
        Next
        frm.Text = Member(frm, "g_AppNameWithVersion")
        Using gr As Graphics = frm.CreateGraphics()
            SetMember(gCommon, "m_TwipsPerPixelX", 1440 / gr.DpiX)
            SetMember(gCommon, "m_TwipsPerPixelY", 1440 / gr.DpiY)
            SetMember(gDefine, "m_dDpi", CDbl(gr.DpiX))
        End Using
        Run(frm, "initCalreLinDB")
        SetMember(gDefine, "dblZoomRatio", 1.0)
        Run(Program(frm, "mdlAnchor"), "initAnchor")
        Run(frm, "initCalreLinDocument")
        Run(frm, "betaMode")
        SetMember(frm, "bShown", True)
        Return frm
    End Function
End Module
