/*
 * Stand-in for the CAD host application, which is not rebuilt here. It does the host's bookkeeping
 * for what the add-in asks of it: menus and their items, toolbars and their commands, preferences,
 * part documents with their sketches and extrusions, PropertyManager pages, and the four events.
 * All of it can be read, so that a caller sees what the add-in did. Nothing is drawn.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using SldWorks;
using SwConst;

#nullable disable
namespace HostStandIn;

public class Menu
{
  public int DocType;
  public string Title;
  public int Position;
  public List<MenuItem> Items = new();
}

public class MenuItem
{
  public string Text, Callback, Enable, Hint;
}

public class Toolbar
{
  public int Id;
  public string Title, SmallBitmapFile, LargeBitmapFile;
  public List<ToolbarCommand> Commands = new();
}

public class ToolbarCommand
{
  public int Index;
  public string Callback, Enable;
}

public class HostApp : SldWorks.SldWorks
{
  /// <summary>
  /// The object whose methods the registered callback names name.
  /// </summary>
  public object Callbacks;
  public List<Menu> Menus = new();
  public List<Toolbar> Toolbars = new();
  public List<HostDocument> Documents = new();
  public List<HostPage> Pages = new();
  /// <summary>
  /// Handlers on the four events, in the order they were added.
  /// </summary>
  public List<Delegate> Handlers = new();
  public Dictionary<int, string> Preferences = new() { [8] = "Part.prtdot" };
  int lastToolbarId;

  public object ActiveDoc { get; set; }

  public bool SetAddinCallbackInfo(int ModuleHandle, object AddinCallbacks, int Cookie)
  {
    Callbacks = AddinCallbacks;
    return true;
  }

  public bool AddMenu(int DocType, string Menu, int Position)
  {
    Menus.Add(new Menu { DocType = DocType, Title = Menu, Position = Position });
    return true;
  }

  /// <summary>
  /// The item goes under the last menu added for its document type.
  /// </summary>
  public int AddMenuItem2(int DocType, int Cookie, string MenuItem, int Position, string MenuCallback, string MenuEnableMethod, string HintString)
  {
    var items = Menus.Last(m => m.DocType == DocType).Items;
    items.Add(new MenuItem { Text = MenuItem, Callback = MenuCallback, Enable = MenuEnableMethod, Hint = HintString });
    return items.Count - 1;
  }

  public bool RemoveMenu(int DocType, string Menu, string Callback) =>
    Menus.RemoveAll(m => m.DocType == DocType && m.Title == Menu) > 0;

  public int AddToolbar4(int Cookie, string Title, string SmallBitmapFile, string LargeBitmapFile, int MenuPosition, int CommandCount)
  {
    Toolbars.Add(new Toolbar { Id = ++lastToolbarId, Title = Title, SmallBitmapFile = SmallBitmapFile, LargeBitmapFile = LargeBitmapFile });
    return lastToolbarId;
  }

  public bool AddToolbarCommand2(int Cookie, int ToolbarId, int ToolbarIndex, string ButtonCallback, string ButtonEnableMethod, string ToolTip, string HintString)
  {
    Toolbars.Single(t => t.Id == ToolbarId).Commands.Add(new ToolbarCommand { Index = ToolbarIndex, Callback = ButtonCallback, Enable = ButtonEnableMethod });
    return true;
  }

  public bool RemoveToolbar2(int Cookie, int ToolbarId) => Toolbars.RemoveAll(t => t.Id == ToolbarId) > 0;

  public string GetUserPreferenceStringValue(int UserPreference) => Preferences[UserPreference];

  /// <summary>
  /// Makes a part from the template and brings it to the front.
  /// </summary>
  public ModelDoc2 NewDocument(string TemplateName, int PaperSize, double Width, double Height)
  {
    var doc = new HostDocument { Template = TemplateName };
    Documents.Add(doc);
    ActiveDoc = doc;
    foreach (var handler in Handlers.OfType<FileNewNotify2Handler>().ToList())
      handler(doc, (int)swDocumentTypes_e.swDocPART, TemplateName);
    foreach (var handler in Handlers.OfType<ActiveDocChangeNotifyHandler>().ToList())
      handler();
    return doc;
  }

  public PropertyManagerPage CreatePropertyManagerPage(string Title)
  {
    var page = new HostPage { Title = Title };
    Pages.Add(page);
    return page;
  }

  public event ActiveDocChangeNotifyHandler ActiveDocChangeNotify { add => Handlers.Add(value); remove => Handlers.Remove(value); }
  public event DocumentLoadNotifyHandler DocumentLoadNotify { add => Handlers.Add(value); remove => Handlers.Remove(value); }
  public event FileNewNotify2Handler FileNewNotify2 { add => Handlers.Add(value); remove => Handlers.Remove(value); }
  public event ActiveModelDocChangeNotifyHandler ActiveModelDocChangeNotify { add => Handlers.Add(value); remove => Handlers.Remove(value); }
}

/// <summary>
/// A sketch line in the sketch's plane, in metres.
/// </summary>
public class Line
{
  public double X1, Y1, X2, Y2;
}

public class Extrusion
{
  public List<Line> Sketch;
  public swEndConditions_e EndCondition;
  public double Depth;
}

public class HostDocument : ModelDoc2, FeatureManager
{
  public string Template;
  public List<List<Line>> Sketches = new();
  public List<Extrusion> Extrusions = new();
  public HostView View = new();
  List<Line> openSketch;

  public FeatureManager FeatureManager => this;

  public ModelView GetFirstModelView() => View;

  public void InsertSketch2(bool UpdateEditRebuild)
  {
    if (openSketch != null)
    {
      openSketch = null;
      return;
    }
    openSketch = new List<Line>();
    Sketches.Add(openSketch);
  }

  /// <summary>
  /// Adds the four sides to the open sketch. The sketch is flat, so Z1 and Z2 are not kept.
  /// </summary>
  public void SketchRectangle(double X1, double Y1, double Z1, double X2, double Y2, double Z2, bool Group)
  {
    openSketch.Add(new Line { X1 = X1, Y1 = Y1, X2 = X2, Y2 = Y1 });
    openSketch.Add(new Line { X1 = X2, Y1 = Y1, X2 = X2, Y2 = Y2 });
    openSketch.Add(new Line { X1 = X2, Y1 = Y2, X2 = X1, Y2 = Y2 });
    openSketch.Add(new Line { X1 = X1, Y1 = Y2, X2 = X1, Y2 = Y1 });
  }

  /// <summary>
  /// Extrudes the last sketch in the first direction, and closes it.
  /// </summary>
  public void FeatureExtrusion(bool OneDirection, bool Flip, bool FlipDirection, int EndCondition1, int EndCondition2, double Depth1, double Depth2,
    bool Draft1, bool Draft2, bool DraftOutward1, bool DraftOutward2, double DraftAngle1, double DraftAngle2, bool OffsetReverse1, bool OffsetReverse2,
    bool TranslateSurface1, bool TranslateSurface2, bool Merge, bool UseFeatureScope, bool UseAutoSelect)
  {
    Extrusions.Add(new Extrusion { Sketch = Sketches.Last(), EndCondition = (swEndConditions_e)EndCondition1, Depth = Depth1 });
    openSketch = null;
  }
}

public class HostView : ModelView
{
  public int FrameState { get; set; }
}

public class HostPage : PropertyManagerPage
{
  public string Title;
  public bool Shown;

  public void Show() => Shown = true;
}
