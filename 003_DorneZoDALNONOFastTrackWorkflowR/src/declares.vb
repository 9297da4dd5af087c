''' <summary>
''' Shared globals for the workflow program; ParseArgument fills UserProfile's Server and Database
''' when its argument is an existing .ftr shortcut file rather than a number.
''' </summary>
Module declares

    Public DalnonoRequests As DorneZo.General.MaintainRequest

    Public UserProfile As DorneZo.General.dalnonoUserSettings
    Public DalnonoLib As DorneZo.General.dalnonoLibrary
    Public DALNONOProj As DorneZo.General.DALNONOProject
    Public ResTxt As System.Resources.ResourceManager

    Public IsoName As String

    Public StateStruct As DorneZo.General.DALNONOProject.c_state

End Module
