''' <summary>
''' Holds one shared default CClient and CIllus for the whole project.
''' </summary>
Friend Module UpgradeSupport
    Friend CClient_definst As New CClient
    Friend CIllus_definst As New CIllus
End Module
