''' <summary>
''' Config holds every file location the tool uses. Const folder and file names are combined into
''' relative paths by shared read-only properties, and each read rebuilds the path with
''' IO.Path.Combine, so nothing is cached. The paths fall under three folders: the input folder
''' holds the data CSVs and a dlcheck file, the user data folder holds the user's json, csv, ini and
''' id files, and the app folder holds the updater, the transfer file and a second dlcheck. Three
''' version strings sit alongside the paths.
''' </summary>
Public Class Config
    ''' <summary>
    ''' These relative folders resolve against the process's current directory, not the executable's
    ''' folder. Starting the tool from another directory changes which files are read and written.
    ''' </summary>
    Public Const Inputdir = "..\inputdata\"
    ''' <summary>
    ''' Inputdir and Userdatadir end in a backslash, so Path.Combine adds no extra separator:
    ''' Combine("..\inputdata\", "opedata.csv") gives "..\inputdata\opedata.csv".
    ''' </summary>
    Public Const Userdatadir = "..\userdata\"
    ''' <summary>
    ''' Combined paths under this folder keep the leading ".\", so Anomupdater reads
    ''' ".\anomupdater.exe".
    ''' </summary>
    Public Const Appdatadir = ".\"
    ''' <summary>
    ''' Path.Combine only joins strings and never touches the disk, so these getters succeed whether
    ''' or not the file exists.
    ''' </summary>
    Public Shared ReadOnly Property Opecsv As String
        Get
            ' For example, this returns "..\inputdata\opedata.csv".
            Return IO.Path.Combine(Inputdir, FileName_Opecsv)
        End Get
    End Property
    Public Shared ReadOnly Property Opeinfocsv As String
        Get
            Return IO.Path.Combine(Inputdir, FileName_Opeinfocsv)
        End Get
    End Property
    Public Shared ReadOnly Property Langcsv As String
        Get
            Return IO.Path.Combine(Inputdir, FileName_Langcsv)
        End Get
    End Property
    Public Shared ReadOnly Property Itemcsv As String
        Get
            Return IO.Path.Combine(Inputdir, FileName_Itemcsv)
        End Get
    End Property
    Public Shared ReadOnly Property Expcsv As String
        Get
            Return IO.Path.Combine(Inputdir, FileName_Expcsv)
        End Get
    End Property
    Public Shared ReadOnly Property Stagecsv As String
        Get
            Return IO.Path.Combine(Inputdir, FileName_Stagecsv)
        End Get
    End Property
    ''' <summary>
    ''' Uses the same name "dlcheck" as LastCheckDate_apps. The two paths differ only by folder.
    ''' </summary>
    Public Shared ReadOnly Property LastCheckDate_input As String
        Get
            Return IO.Path.Combine(Inputdir, FileName_dlcheck)
        End Get
    End Property

    ''' <summary>
    ''' Unlike the input files, the user file names are literals inside each getter with no
    ''' FileName_ constant, so renaming one means editing its getter here.
    ''' </summary>
    Public Shared ReadOnly Property Useropejson As String
        Get
            Return IO.Path.Combine(Userdatadir, "ope.json")
        End Get
    End Property
    Public Shared ReadOnly Property Useropecsv As String
        Get
            Return IO.Path.Combine(Userdatadir, "ope.csv")
        End Get
    End Property
    Public Shared ReadOnly Property Useritemjson As String
        Get
            Return IO.Path.Combine(Userdatadir, "item.json")
        End Get
    End Property
    Public Shared ReadOnly Property Useritemcsv As String
        Get
            Return IO.Path.Combine(Userdatadir, "item.csv")
        End Get
    End Property
    Public Shared ReadOnly Property Userevitemcsv As String
        Get
            Return IO.Path.Combine(Userdatadir, "evitem.csv")
        End Get
    End Property
    Public Shared ReadOnly Property Usersysini As String
        Get
            Return IO.Path.Combine(Userdatadir, "system.ini")
        End Get
    End Property
    Public Shared ReadOnly Property Usersysjson As String
        Get
            Return IO.Path.Combine(Userdatadir, "system.json")
        End Get
    End Property
    Public Shared ReadOnly Property UserShareID As String
        Get
            Return IO.Path.Combine(Userdatadir, "id.txt")
        End Get
    End Property
    ''' <summary>
    ''' Unlike the Const members, these properties are read at run time, so referencing assemblies
    ''' see a change without recompiling.
    ''' </summary>
    Public Shared ReadOnly Property UserOpeDataVer As String
        Get
            ' UserOpeDataVer and UserDataVer both return "1.04" but are separate literals, so
            ' changing one leaves the other as it was.
            Return "1.04"
        End Get
    End Property
    Public Shared ReadOnly Property UserMateDataVer As String
        Get
            Return "1.00"
        End Get
    End Property
    Public Shared ReadOnly Property UserDataVer As String
        Get
            Return "1.04"
        End Get
    End Property

    ''' <summary>
    ''' Const values are copied into referencing assemblies when those are compiled, so a renamed
    ''' file reaches them only after they are rebuilt.
    ''' </summary>
    Public Const FileName_Opecsv As String = "opedata.csv"
    Public Const FileName_Opeinfocsv As String = "opeinfodata.csv"
    Public Const FileName_Langcsv As String = "lang.csv"
    Public Const FileName_Itemcsv As String = "itemdata.csv"
    Public Const FileName_Expcsv As String = "expdata.csv"
    Public Const FileName_Stagecsv As String = "stagedropdata.csv"

    ''' <summary>
    ''' Both LastCheckDate properties use this name, so changing it moves both files at once.
    ''' </summary>
    Public Const FileName_dlcheck As String = "dlcheck"

    ''' <summary>
    ''' These are bare names with no folder. Anomupdater and TransferFile join the last two with
    ''' Appdatadir.
    ''' </summary>
    Public Const FileName_Anomexe As String = "operatorsmanager.exe"
    Public Const FileName_Anomupdater As String = "anomupdater.exe"
    Public Const FileName_TransferFile As String = "transfer.json"
    Public Shared ReadOnly Property Anomupdater As String
        Get
            Return IO.Path.Combine(Appdatadir, FileName_Anomupdater)
        End Get
    End Property
    ''' <summary>
    ''' This returns ".\dlcheck", while LastCheckDate_input returns "..\inputdata\dlcheck".
    ''' </summary>
    Public Shared ReadOnly Property LastCheckDate_apps As String
        Get
            Return IO.Path.Combine(Appdatadir, FileName_dlcheck)
        End Get
    End Property
    Public Shared ReadOnly Property TransferFile As String
        Get
            ' This returns ".\transfer.json", which sits in the current directory rather than in
            ' the user data folder.
            Return IO.Path.Combine(Appdatadir, FileName_TransferFile)
        End Get
    End Property
End Class
