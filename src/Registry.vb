''' <summary>
''' Reads a registry value as a string by creating a new ICAOCommon.ICSystemUtils helper on each
''' call and delegating to it, while the constants supply the root-key handles for lRoot.
''' </summary>
Module Registry
'Constantes d'accès au registry
Public Const HKEY_CLASSES_ROOT = &H80000000
Public Const HKEY_CURRENT_USER = &H80000001
Public Const HKEY_DYN_DATA = &H80000006
Public Const HKEY_LOCAL_MACHINE = &H80000002

'---- declaration ----

'lecture valeur de la registry
Public Function ReadRegValue(ByVal lRoot As Integer, ByVal sSubKey As String, ByVal sValueName As String, ByRef lngError As Integer) As String

	Dim sysUtil As ICAOCommon.ICSystemUtils = New ICAOCommon.ICSystemUtils()

	' The value comes back unchanged from ReadRegistryValue, and lngError is passed straight
	' through to it, so this wrapper adds no checks of its own.
	ReadRegValue = sysUtil.ReadRegistryValue(lRoot, sSubKey, sValueName, lngError)

	sysUtil = Nothing

End Function

End Module
