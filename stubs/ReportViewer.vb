' Stand-in for Microsoft's report viewer (Microsoft.Reporting.WinForms): shows the data handed to a report, not its layout.
Namespace Microsoft.Reporting.WinForms
End Namespace
