' Loads dependency assemblies that ship as manifest resources inside this assembly, once Register
' has hooked the AppDomain's AssemblyResolve event. On each request the handler first returns an
' already loaded assembly with the same simple name. Otherwise it looks up a resource named after
' the simple name and loads its bytes in memory, falling back to a temp file if that fails.
' Resource loads are cached by full name, all under one lock.
Imports VelnoMex.Component
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.Linq

Namespace Global.VelnoMex.Component

Friend Class EmbeddedAssemblyResolver

<MethodImpl(MethodImplOptions.NoInlining)>
Friend Shared Sub Register()
	' The flag stops the handler from being attached twice, which would run it once per attachment
	' on every failed resolve.
	If Not isRegistered Then
		isRegistered = True
		Dim currentDomain = AppDomain.CurrentDomain
		AddHandler currentDomain.AssemblyResolve, AddressOf OnAssemblyResolve

	End If
End Sub

<MethodImpl(MethodImplOptions.NoInlining)>
Private Shared Function OnAssemblyResolve(ByVal sender As Object, ByVal args As ResolveEventArgs) As Assembly
	SyncLock loadedAssemblyCache
		Dim requestedName = args.Name.Trim()
		' Hashtable returns Nothing for a missing key, so a miss falls through to the searches
		' below.
		Dim cachedAssembly = loadedAssemblyCache(requestedName)

		If cachedAssembly Is Nothing Then
			Try
				Dim shortName = GetShortName(requestedName)
				Dim assemblies = AppDomain.CurrentDomain.GetAssemblies()
				For Each candidate In assemblies
					' Simple names are compared case-insensitively via ToUpper; an assembly found
					' here is returned without being cached.
					If candidate.GetName().Name.ToUpper() = shortName.ToUpper() Then
						Return candidate
					End If
				Next

			Catch
			End Try
		End If

		If cachedAssembly Is Nothing Then
			Try
				RSACryptoServiceProvider.UseMachineKeyStore = True
				Dim shortName = GetShortName(requestedName)
				Dim PathByName = Encoding.Unicode.GetBytes(shortName)
				' The resource name is the string from fFuPdULTPO(37436) followed by Base64 of
				' Ks5PIGj9iA applied to the UTF-16 bytes of the simple name.
				Dim resPath As String = String.Concat(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(37436), Convert.ToBase64String(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.Ks5PIGj9iA(PathByName)))
				Dim resAssemblieFrom = GetType(EmbeddedAssemblyResolver).Assembly.GetManifestResourceStream(resPath)

				If resAssemblieFrom IsNot Nothing Then
					Try
						Dim br As BinaryReader = New BinaryReader(resAssemblieFrom)
						br.BaseStream.Position = 0
						Dim buffer As Byte() = New Byte(CInt(resAssemblieFrom.Length) - 1) {}
						br.Read(buffer, 0, buffer.Length)
						br.Close()

						Dim isNeedSaveAsTempFile As Boolean = False
						Dim loadedAssembly As [Assembly] = Nothing

						Try
							' In-memory loading is tried first; only these two exceptions switch
							' to the temp-file route, and any other error ends in the outer
							' catches.
							loadedAssembly = System.Reflection.Assembly.Load(buffer)
						Catch loadException As FileLoadException
							isNeedSaveAsTempFile = True
						Catch formatException As BadImageFormatException
							isNeedSaveAsTempFile = True
						End Try

						If isNeedSaveAsTempFile Then

							Dim tempDirectory = Path.Combine(Path.GetTempPath(), resPath)
							Dim tempFilePath = Path.Combine(tempDirectory, shortName & Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(37468))

							' An existing temp file is reused only when its content matches the embedded bytes.
							If Not File.Exists(tempFilePath) OrElse Not File.ReadAllBytes(tempFilePath).SequenceEqual(buffer) Then
								Directory.CreateDirectory(Path.GetDirectoryName(tempFilePath))
								Using writeFile As FileStream = New FileStream(tempFilePath, FileMode.Create, FileAccess.Write)
									writeFile.Write(buffer, 0, buffer.Length)
								End Using
							End If

							loadedAssembly = System.Reflection.Assembly.LoadFile(tempFilePath)
							' Add throws on an existing key, but a key is only added after its
							' lookup missed inside this same lock.
							loadedAssemblyCache.Add(requestedName, loadedAssembly)
						Else
							loadedAssemblyCache.Add(requestedName, loadedAssembly)
						End If

						Return loadedAssembly
					Catch
					End Try
				End If
			Catch
			End Try
		Else
			Return CType(cachedAssembly, [Assembly])
		End If

		' Reached when no resource matches or a step failed; returning Nothing leaves the runtime
		' to report the load failure.
		Return Nothing
	End SyncLock
End Function

<MethodImpl(MethodImplOptions.NoInlining)>
Private Shared Function GetShortName(ByVal dllLongName As String) As String
	Dim dllShortName As String = dllLongName.Trim()
	Dim index As Integer = dllShortName.IndexOf(","c)

	If index >= 0 Then
		dllShortName = dllShortName.Substring(0, index)
	End If

	Return dllShortName
End Function

<MethodImpl(MethodImplOptions.NoInlining)>
Public Sub New()
End Sub

''' <summary>
''' Keyed by the trimmed full name from the event; shared by every call and guarded by the SyncLock
''' in the handler.
''' </summary>
Private Shared loadedAssemblyCache As Hashtable = New Hashtable()
Private Shared isRegistered As Boolean = False

End Class
End Namespace
