// The namespace that EnmThemeType.cs imports. None of its types is used by this part, so it is
// declared empty here only so that the import resolves.
namespace WebControlCSGST
{
}
