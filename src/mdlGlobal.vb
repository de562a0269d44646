Module mdlGlobal

    'Global object that is the entry point to retrieve the
    'various settings for the application
    Public g_objSettings As clsSettings

    'Predefined global objects to be used throughout the application for sorting a listview control
    Public g_lvwColumnSorter As New clsListViewColumnSorter

    ''' <summary>
    ''' While set, the network-error pause and wait are skipped.
    ''' </summary>
    Public g_blnStopScan As Boolean = False

End Module
