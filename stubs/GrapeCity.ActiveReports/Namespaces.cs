// Stand-in for the ActiveReports namespaces that 049's C# files import without using a type from them
// (Toc, Rendering.Xls, Rendering.Tools, Rendering.Pdf, Graphics, Data, Controls, Aggregates): one empty
// internal marker type each, so the using directives resolve.
namespace GrapeCity.ActiveReports.Toc { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Rendering.Xls { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Rendering.Tools { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Rendering.Pdf { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Graphics { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Data { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Controls { internal static class NamespaceMarker { } }
namespace GrapeCity.ActiveReports.Aggregates { internal static class NamespaceMarker { } }
