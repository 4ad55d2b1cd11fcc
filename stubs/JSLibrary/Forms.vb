' Stand-in for the HR desktop library's (JSLibrary) form pieces: the base maintenance form with its
' explorer bar, the ribbon, the loading window and DotNetFunctions (timing trace, resource files,
' messages, form icons). Written from the census forms that use them.
Imports System.IO
Imports Infragistics.Win.UltraWinExplorerBar

Namespace JSLibrary

    ''' <summary>The base of the desktop's maintenance forms: a form filled by its explorer bar ControlGroups.</summary>
    Public Class frmDrarovikMaint
        Inherits Form

        Protected WithEvents ControlGroups As UltraExplorerBar

        Public Sub New()
            ControlGroups = New UltraExplorerBar With {.Name = "ControlGroups", .Dock = DockStyle.Fill}
            Controls.Add(ControlGroups)
        End Sub

        ''' <summary>The form the desktop treats as the child window.</summary>
        Public Overridable Function ChildForm() As Form
            Return Me
        End Function

        ''' <summary>Saves the form's record; True when something was saved.</summary>
        Public Overridable Function SaveRecord() As Boolean
            Return False
        End Function

        ''' <summary>The desktop's arguments for the form (an argument string).</summary>
        Public Overridable Sub GetArguments(ByVal args As String)
        End Sub

        ''' <summary>A ribbon button was clicked: Save saves the record.</summary>
        Public Overridable Sub Ribbon_ToolClick(ByVal eventType As DotNetFunctions.MaintenanceFormButtons)
            If eventType = DotNetFunctions.MaintenanceFormButtons.Save Then SaveRecord()
        End Sub
    End Class

    Public Module RibbonForms
        ''' <summary>
        ''' Gives the form its ribbon: a tool strip along its foot (clear of the form's own layout) with one button per given button,
        ''' each handing the click to the form's Ribbon_ToolClick. Mode is the form's mode ("A" amend).
        ''' </summary>
        Public Sub Push(ByVal form As Form, ByVal mode As String, ByVal ParamArray buttons() As DotNetFunctions.MaintenanceFormButtons)
            Dim ribbon As New ToolStrip With {.Name = "Ribbon", .Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
            For Each button In buttons
                Dim tool As New ToolStripButton(button.ToString()) With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
                ribbon.Items.Add(tool)
                AddHandler tool.Click, Sub() CType(form, frmDrarovikMaint).Ribbon_ToolClick(button)
            Next
            form.Controls.Add(ribbon)
        End Sub
    End Module

    ''' <summary>The desktop's "loading" window (a plain marquee).</summary>
    Public Class LoadingProgress
        Inherits Form

        Public Sub New()
            Text = "Loading..."
            Size = New Size(300, 80)
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(New ProgressBar With {.Dock = DockStyle.Fill, .Style = ProgressBarStyle.Marquee})
        End Sub
    End Class

    Public Module DotNetFunctions

        Public Enum MaintenanceFormButtons
            Save
        End Enum

        Private ReadOnly mProfileClock As New Stopwatch

        ''' <summary>Timing trace: writes the message with the milliseconds since the last restart (restart when True).</summary>
        Public Sub Profile(ByVal message As String, ByVal restart As Boolean)
            If restart Then mProfileClock.Restart()
            Console.WriteLine(message & mProfileClock.ElapsedMilliseconds & " ms")
        End Sub

        ''' <summary>
        ''' The path of one of the desktop's image/icon files (shipped beside the program); the area
        ''' names the module the file belongs to, and the stand-in keeps all of them in one folder.
        ''' </summary>
        Public Function gfncGetResource(ByVal name As String, ByVal area As String) As String
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", name)
        End Function

        ''' <summary>Shows a message box.</summary>
        Public Sub gsubMessage(ByVal text As String, ByVal title As String, ByVal style As MsgBoxStyle)
            MsgBox(text, style, title)
        End Sub

        ''' <summary>Gives a form the desktop's form icon (the form-icon setting).</summary>
        Public Sub gsubSetFormIcon(ByVal form As Object)
            CType(form, Form).Icon = New Icon(gfncGetResource(GlobalEnvironment.mobjEnvironment.HREnvironment.Config("form-icon"), ""))
        End Sub

    End Module

End Namespace
