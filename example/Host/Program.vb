' The host example: does Inventor's part for the add-in. It opens the document file named on the
' command line in the Inventor stand-in, creates the add-in by its ProgId and activates it, and shows
' one button per ribbon button. Closing the window deactivates the add-in.
Module Program
    <STAThread>
    Sub Main(args As String())
        If args.Length = 0 Then
            Console.WriteLine("Usage: Host.exe <document file>")
            Return
        End If
        Application.EnableVisualStyles()
        Dim app As New Inventor.Application(IO.Path.GetFullPath(args(0)))
        Dim addIn = CType(CreateObject("TorviVel.StandardAddInServer"), Inventor.ApplicationAddInServer)
        addIn.Activate(New Inventor.ApplicationAddInSite(app), True)

        Dim window As New Form With {.Text = "Inventor stand-in - " & app.ActiveDocument.DisplayName, .Width = 480, .Height = 120}
        Dim ribbon As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        window.Controls.Add(ribbon)
        Dim showRibbon = Sub()
                             ribbon.Controls.Clear()
                             For Each tab As Inventor.RibbonTab In app.UserInterfaceManager.Ribbons(1).RibbonTabs
                                 For Each panel As Inventor.RibbonPanel In tab.RibbonPanels
                                     For Each control As Inventor.CommandControl In panel.CommandControls
                                         Dim definition = CType(control.ControlDefinition, Inventor.ButtonDefinition)
                                         Dim button As New Button With {.Text = definition.DisplayName, .AutoSize = True}
                                         AddHandler button.Click, Sub() definition.Execute()
                                         ribbon.Controls.Add(button)
                                     Next
                                 Next
                             Next
                             Dim reset As New Button With {.Text = "Reset Ribbon", .AutoSize = True}
                             AddHandler reset.Click, Sub() app.UserInterfaceEvents.ResetRibbonInterface()
                             ribbon.Controls.Add(reset)
                         End Sub
        AddHandler app.UserInterfaceEvents.OnResetRibbonInterface, Sub(context) window.BeginInvoke(showRibbon)
        showRibbon()
        AddHandler window.FormClosed, Sub() addIn.Deactivate()
        Application.Run(window)
    End Sub
End Module
