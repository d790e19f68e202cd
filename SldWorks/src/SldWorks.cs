/*
 * The host application and the documents, views, feature manager and PropertyManager page that the
 * add-in calls, with only the members that it calls. The four delegates are the forms of the
 * host's events that the add-in's SldWorks_* functions are written for.
 */

#nullable disable
namespace SldWorks;

public delegate int ActiveDocChangeNotifyHandler();
public delegate int DocumentLoadNotifyHandler(string docTitle, string docPath);
public delegate int FileNewNotify2Handler(object newDoc, int doctype, string templateName);
public delegate int ActiveModelDocChangeNotifyHandler();

public interface SldWorks
{
  /// <summary>
  /// The document in front, or null. Object, as callers late-bind through it.
  /// </summary>
  object ActiveDoc { get; }

  bool SetAddinCallbackInfo(int ModuleHandle, object AddinCallbacks, int Cookie);

  bool AddMenu(int DocType, string Menu, int Position);

  int AddMenuItem2(int DocType, int Cookie, string MenuItem, int Position, string MenuCallback, string MenuEnableMethod, string HintString);

  bool RemoveMenu(int DocType, string Menu, string Callback);

  /// <summary>
  /// Returns the new toolbar's id, which RemoveToolbar2 takes back.
  /// </summary>
  int AddToolbar4(int Cookie, string Title, string SmallBitmapFile, string LargeBitmapFile, int MenuPosition, int CommandCount);

  bool AddToolbarCommand2(int Cookie, int ToolbarId, int ToolbarIndex, string ButtonCallback, string ButtonEnableMethod, string ToolTip, string HintString);

  bool RemoveToolbar2(int Cookie, int ToolbarId);

  string GetUserPreferenceStringValue(int UserPreference);

  ModelDoc2 NewDocument(string TemplateName, int PaperSize, double Width, double Height);

  PropertyManagerPage CreatePropertyManagerPage(string Title);

  event ActiveDocChangeNotifyHandler ActiveDocChangeNotify;
  event DocumentLoadNotifyHandler DocumentLoadNotify;
  event FileNewNotify2Handler FileNewNotify2;
  event ActiveModelDocChangeNotifyHandler ActiveModelDocChangeNotify;
}

public interface ModelDoc2
{
  FeatureManager FeatureManager { get; }

  /// <summary>
  /// Opens a sketch, or closes the one that is open.
  /// </summary>
  void InsertSketch2(bool UpdateEditRebuild);

  /// <summary>
  /// Corners in metres.
  /// </summary>
  void SketchRectangle(double X1, double Y1, double Z1, double X2, double Y2, double Z2, bool Group);

  ModelView GetFirstModelView();
}

public interface ModelView
{
  int FrameState { get; set; }
}

public interface FeatureManager
{
  /// <summary>
  /// Extrudes the sketch. End conditions and depths (metres) are per direction.
  /// </summary>
  void FeatureExtrusion(bool OneDirection, bool Flip, bool FlipDirection, int EndCondition1, int EndCondition2, double Depth1, double Depth2,
    bool Draft1, bool Draft2, bool DraftOutward1, bool DraftOutward2, double DraftAngle1, double DraftAngle2, bool OffsetReverse1, bool OffsetReverse2,
    bool TranslateSurface1, bool TranslateSurface2, bool Merge, bool UseFeatureScope, bool UseAutoSelect);
}

public interface PropertyManagerPage
{
  void Show();
}
