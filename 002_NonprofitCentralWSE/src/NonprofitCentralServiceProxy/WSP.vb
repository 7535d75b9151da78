Option Strict Off

Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy

End Namespace
