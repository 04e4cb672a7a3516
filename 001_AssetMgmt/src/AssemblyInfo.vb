Imports System.Reflection
Imports System.Runtime.InteropServices

' Allgemeine Informationen über eine Assembly werden über die folgenden 
' Attribute gesteuert. Ändern Sie diese Attributwerte, um die Informationen zu ändern,
' die einer Assembly zugeordnet sind.

' Die mit einer Assembly verknüpften Informationen prüfen.
<Assembly: AssemblyTitle("")> 
<Assembly: AssemblyDescription("")> 
<Assembly: AssemblyCompany("")> 
<Assembly: AssemblyProduct("")> 
<Assembly: AssemblyCopyright("")> 
<Assembly: AssemblyTrademark("")> 

'Durch Festlegen von ComVisible auf "false" werden die Typen in dieser Assembly unsichtbar
'für COM-Komponenten.  Wenn Sie auf einen Typ in dieser Assembly von
'COM aus zugreifen müssen, legen Sie das ComVisible-Attribut für diesen Typ auf "true" fest.
<Assembly: ComVisible(False)> 

'Die folgende GUID bestimmt die ID der Typbibliothek, wenn dieses Projekt für COM verfügbar gemacht wird
<Assembly: Guid("eb4466a0-0e46-40a7-9542-e7d5a94fcad3")> 

' Versionsinformationen für eine Assembly bestehen aus den folgenden vier Werten:
'
'       Haupt-/Nebenversion
'       Buildnummer
'       Revision
'

'Die Dateiversion sollte IMMER mit der AssemblyVersion übereinstimmen, denn der Wert wird im Setup-Projekt verwendet
<Assembly: AssemblyFileVersion("1.0.0.0")> 
<Assembly: AssemblyVersion("1.0.0.0")> 
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>
