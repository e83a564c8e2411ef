/*
 * Draws a kaleidoscope frame onto a Skia canvas. It compiles a runtime shader once, fills the
 * shader's uniforms from clamped settings and animation values, and paints the whole canvas with
 * it. The compile is lazy and shared across threads through a double-checked lock. If it fails,
 * the message is kept for CompileError and Draw paints a fixed twelve-triangle fan instead.
 * CompileError can be read before any draw, because reading it triggers the compile.
 */
using System;
using Kaleidoscope.Engine;
using SkiaSharp;

namespace Kaleidoscope.Rendering;

/// <summary>
/// Paints the kaleidoscope with a Skia runtime shader, and a plain fan of
/// coloured triangles when the shader cannot be compiled.
/// </summary>
public static class KaleidoscopePainter
{
    private static readonly object Gate = new object();

    private static SKRuntimeEffect _effect;
    private static string _error;
    /// <summary>
    /// _tried is set before compiling, so a failed compile is never retried and later reads return
    /// the cached null.
    /// </summary>
    private static bool _tried;

    /// <summary>The shader compile message, or null when the shader compiled.</summary>
    public static string CompileError
    {
        get
        {
            // Forces the lazy compile, so the result reflects an actual attempt.
            _ = Effect;
            return !string.IsNullOrWhiteSpace(_error) && _effect == null ? _error : null;
        }
    }

    private static SKRuntimeEffect Effect
    {
        get
        {
            // Fast path without the lock; the second check inside the lock stops two threads from
            // both compiling.
            if (_tried) return _effect;
            lock (Gate)
            {
                if (_tried) return _effect;
                _tried = true;
                _effect = SKRuntimeEffect.CreateShader(KaleidoscopeShader.Source, out _error);
                // Ensures a failed compile always leaves a non-empty message for CompileError.
                if (_effect == null && string.IsNullOrWhiteSpace(_error))
                    _error = "Skia rejected the kaleidoscope shader.";
                return _effect;
            }
        }
    }

    public static void Draw(
        SKCanvas canvas,
        int width,
        int height,
        KaleidoscopeSettings settings,
        float timeSeconds,
        float spinRadians,
        float hue
    )
    {
        // Canvases narrower or shorter than two pixels are skipped entirely.
        if (width < 2 || height < 2)
            return;
        // Clamp runs before any setting is read below.
        settings.Clamp();
        SKRuntimeEffect effect = Effect;
        if (effect == null)
        {
            DrawFallback(canvas, width, height);
            return;
        }
        float folds = SymmetryShapes.FoldsOf(settings.Shape);
        float scale = MotionMath.DetailScale(settings.Granularity);
        float glowGain = MotionMath.GlowGain(settings.Glow);
        // The seed offsets the clock, e.g. seed 100 shifts time by 1.3 seconds, so otherwise equal
        // settings show different frames.
        float time = timeSeconds + settings.Seed * 0.013f;
        using SKRuntimeEffectUniforms u = new SKRuntimeEffectUniforms(effect);
        // Each name must match a uniform declared in KaleidoscopeShader.Source. An index that
        // matches no declared uniform is not valid for SKRuntimeEffectUniforms, so renaming a
        // uniform on one side only breaks drawing.
        u["uTime"] = time;
        u["uWidth"] = (float)width;
        u["uHeight"] = (float)height;
        u["uPattern"] = (float)settings.Pattern;
        u["uFolds"] = folds;
        // Converts Mirror to its integer value, then to float for the uniform.
        u["uField"] = (float)(int)settings.Mirror;
        u["uScale"] = scale;
        u["uPalette"] = (float)settings.Palette;
        u["uGlow"] = glowGain;
        u["uHue"] = hue;
        u["uSpin"] = spinRadians;
        u["uSeed"] = (float)settings.Seed;
        u["uWild"] = settings.WildColors ? 1f : 0f;
        using SKShader shader = effect.ToShader(u);
        using SKPaint paint = new SKPaint { Shader = shader, IsDither = true };
        // DrawPaint fills the whole clip area with the shader.
        canvas.DrawPaint(paint);
    }

    public static void DrawFallback(SKCanvas canvas, int width, int height)
    {
        canvas.Clear(new SKColor(7, 6, 12));
        float cx = width * 0.5f;
        float cy = height * 0.5f;
        // Using 0.46 of the shorter side keeps the fan inside the canvas.
        float radius = MathF.Min(width, height) * 0.46f;
        using SKPaint paint = new SKPaint { IsAntialias = true, Style = SKPaintStyle.Fill };
        // Draws twelve triangles at 30-degree steps, each from the centre to a point at full
        // radius and to one 0.26 radians further at 72% radius. Colours come from i; for example,
        // i = 3 gives (211, 157, 157).
        for (int i = 0; i < 12; i++)
        {
            float a = i * MathF.PI / 6f;
            float b = a + 0.26f;
            paint.Color = new SKColor(
                (byte)(160 + ((i * 17) % 80)),
                (byte)(70 + ((i * 29) % 120)),
                (byte)(190 - ((i * 11) % 80))
            );
            using SKPath path = new SKPath();
            path.MoveTo(cx, cy);
            path.LineTo(cx + MathF.Cos(a) * radius, cy + MathF.Sin(a) * radius);
            path.LineTo(cx + MathF.Cos(b) * radius * 0.72f, cy + MathF.Sin(b) * radius * 0.72f);
            path.Close();
            canvas.DrawPath(path, paint);
        }
    }
}
