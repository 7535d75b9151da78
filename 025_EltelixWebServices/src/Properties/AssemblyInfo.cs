using System.Runtime.CompilerServices;

// The filter parser and its helper are internal; the part's own tests reach them.
[assembly: InternalsVisibleTo("Eltelix.WebServices.EE.Adapter.Tests")]
