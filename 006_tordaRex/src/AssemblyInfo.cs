using System;
using System.Reflection;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

[assembly: AssemblyTitle("tordaRex")]
[assembly: AssemblyDescription("Sets SQL Server password to Northwind Systems master data structure password")]
[assembly: AssemblyCompany("Northwind Systems")]
[assembly: AssemblyProduct("tordaRex")]
[assembly: AssemblyCopyright("Copyright © Northwind Systems 2021")]
[assembly: ComVisible(false)]
[assembly: Guid("3c62b923-c297-40e6-aa68-8045c9032ec5")]
[assembly: AssemblyVersion("5.0.2.4")]
