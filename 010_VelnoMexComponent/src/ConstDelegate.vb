''' <summary>
''' The handler receives only a name, with no sender or event args.
''' </summary>
Public Delegate Sub RightBarHandler(ByVal name As String)
