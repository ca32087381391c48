// Stand-in for the commercial IntegralUI tree control library.
// The member names are this stand-in's own, since the app only sets it by number.
namespace LidorSystems.IntegralUI.Lists
{
    public enum ListItemHighlightType
    {
        None = 0,
        Fill = 1,
        Border = 2
    }
}
