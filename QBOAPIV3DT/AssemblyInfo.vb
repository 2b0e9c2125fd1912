' Version of QBOAPIV3DT.dll: the program logs its file version when it opens the online company (qbCommonOAuth2.QBOpenIt).
<Assembly: System.Reflection.AssemblyVersion("3.0.0.0")>
<Assembly: System.Reflection.AssemblyFileVersion("3.0.0.0")>
