using System;

namespace Kaleidoscope.Engine;

/// <summary>
/// Launch decision, kept separate so it stays testable: stored settings are restored
/// when they decode, otherwise a random configuration is created.
/// </summary>
public static class SettingsBootstrap
{
    /// <summary>
    /// Stored text wins only when it decodes cleanly. Created is true for every fresh roll.
    /// </summary>
    public static KaleidoscopeSettings Resolve(string? stored, Random random, out bool created)
    {
        // Any parse failure falls through to a fresh random roll, never to defaults.
        if (SettingsCodec.TryDecode(stored, out var decoded))
        {
            created = false;
            return decoded;
        }

        created = true;
        return KaleidoscopeRandomizer.Create(random);
    }
}
