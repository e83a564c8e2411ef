namespace Kaleidoscope.Rendering;

public static class KaleidoscopeShader
{
    public const string Source = @"uniform float uTime;
uniform float uWidth;
uniform float uHeight;
uniform float uPattern;
uniform float uFolds;
uniform float uField;
uniform float uScale;
uniform float uPalette;
uniform float uGlow;
uniform float uHue;
uniform float uSpin;
uniform float uSeed;
uniform float uWild;

float repeat(float x, float m) {
    return x - m * floor(x / m);
}

float2 tile(float2 x, float2 y) {
    return x - y * floor(x / y);
}

float2 rot(float2 p, float a) {
    float c = cos(a);
    float s = sin(a);
    return float2(c * p.x - s * p.y, s * p.x + c * p.y);
}

float3 hsv2rgb(float h, float s, float v) {
    float3 p = abs(fract(h + float3(1.0, 0.6666667, 0.3333333)) * 6.0 - 3.0);
    return v * mix(float3(1.0), clamp(p - 1.0, 0.0, 1.0), s);
}

float hash21(float2 p) {
    float3 p3 = fract(float3(p.x, p.y, p.x) * 0.1031);
    p3 += dot(p3, p3.yzx + 33.33);
    return fract((p3.x + p3.y) * p3.z);
}


float3 cosinePalette(float t, float palette) {
    // Drift lives here so a wrapping hue cannot spin or retile the picture.
    t += uHue;
    float3 a = float3(0.50, 0.50, 0.50);
    float3 b = float3(0.50, 0.50, 0.50);
    float3 c = float3(1.00, 1.00, 1.00);
    float3 d = float3(0.00, 0.33, 0.67);
    float p = palette;
    if (p < 0.5) {
        a = float3(0.55, 0.28, 0.22);
        b = float3(0.42, 0.30, 0.16);
        c = float3(1.00, 0.85, 0.55);
        d = float3(0.00, 0.15, 0.35);
    } else if (p < 1.5) {
        a = float3(0.22, 0.38, 0.58);
        b = float3(0.22, 0.28, 0.38);
        c = float3(1.00, 0.90, 0.70);
        d = float3(0.55, 0.35, 0.15);
    } else if (p < 2.5) {
        a = float3(0.18, 0.50, 0.30);
        b = float3(0.16, 0.36, 0.16);
        c = float3(0.80, 1.00, 0.55);
        d = float3(0.25, 0.08, 0.40);
    } else if (p < 3.5) {
        a = float3(0.50, 0.50, 0.50);
        b = float3(0.50, 0.50, 0.50);
        c = float3(1.00, 1.00, 1.00);
        d = float3(0.00, 0.33, 0.67);
    } else if (p < 4.5) {
        a = float3(0.42, 0.28, 0.46);
        b = float3(0.42, 0.32, 0.36);
        c = float3(1.00, 0.75, 0.90);
        d = float3(0.05, 0.28, 0.55);
    } else if (p < 5.5) {
        a = float3(0.42, 0.36, 0.52);
        b = float3(0.48, 0.38, 0.40);
        c = float3(1.10, 0.80, 0.60);
        d = float3(0.10, 0.42, 0.72);
    } else if (p < 6.5) {
        a = float3(0.55, 0.32, 0.38);
        b = float3(0.42, 0.40, 0.32);
        c = float3(1.00, 1.00, 0.50);
        d = float3(0.00, 0.22, 0.48);
    } else if (p < 7.5) {
        a = float3(0.58, 0.40, 0.18);
        b = float3(0.36, 0.28, 0.16);
        c = float3(0.80, 1.00, 0.60);
        d = float3(0.08, 0.30, 0.02);
    } else if (p < 8.5) {
        a = float3(0.52, 0.24, 0.46);
        b = float3(0.42, 0.22, 0.38);
        c = float3(1.00, 0.70, 1.00);
        d = float3(0.00, 0.25, 0.50);
    } else if (p < 9.5) {
        a = float3(0.62, 0.40, 0.18);
        b = float3(0.32, 0.28, 0.12);
        c = float3(1.00, 0.85, 0.40);
        d = float3(0.00, 0.12, 0.28);
    } else if (p < 10.5) {
        a = float3(0.42, 0.58, 0.62);
        b = float3(0.28, 0.24, 0.30);
        c = float3(0.70, 1.00, 1.00);
        d = float3(0.20, 0.48, 0.62);
    } else {
        a = float3(0.50, 0.50, 0.50);
        b = float3(0.50, 0.50, 0.50);
        c = float3(1.00, 1.00, 0.50);
        d = float3(0.80, 0.90, 0.30);
    }
    return a + b * cos(6.28318530718 * (c * t + d));
}

float3 aces(float3 x) {
    x = max(x, float3(0.0));
    return clamp((x * (2.51 * x + 0.03)) / (x * (2.43 * x + 0.59) + 0.14), 0.0, 1.0);
}

float2 foldDihedral(float2 p, float n) {
    float r = length(p);
    float a = atan(p.y, p.x);
    float seg = 6.28318530718 / max(n, 2.0);
    a = repeat(a, seg);
    a = min(a, seg - a);
    return float2(cos(a), sin(a)) * r;
}

float2 hexLocal(float2 p) {
    float2 s = float2(1.0, 1.73205080757);
    float2 h = s * 0.5;
    float2 a = tile(p, s) - h;
    float2 b = tile(p - h, s) - h;
    if (dot(a, a) < dot(b, b)) return a;
    return b;
}

float2 foldEquil(float2 p) {
    float2 h = hexLocal(p);
    float r = length(h);
    float a = atan(h.y, h.x);
    float wedge = 1.0471975512;
    a = repeat(a, wedge * 2.0);
    if (a > wedge) a = wedge * 2.0 - a;
    return float2(cos(a), sin(a)) * r;
}

float2 foldRight(float2 p) {
    float2 fr = p - floor(p);
    float2 q = abs(fr - 0.5);
    if (q.y > q.x) q = float2(q.y, q.x);
    return q;
}

float2 foldScalene(float2 p) {
    float2 h = hexLocal(p);
    float r = length(h);
    float a = atan(h.y, h.x);
    float seg = 1.0471975512;
    a = repeat(a, seg);
    a = min(a, seg - a);
    return float2(cos(a), sin(a)) * r;
}

float starDist(float2 p, float n, float inner, float outer) {
    float a = atan(p.y, p.x);
    float seg = 3.1415926535 / n;
    float m = repeat(a, seg * 2.0);
    float t = abs(m - seg) / seg;
    float rad = mix(outer, inner, t);
    return length(p) - rad;
}
// One self-contained picture. kind 0 gem, 1 shard, 2 rose, 3 wheel, 4 flower, 5 star, 6 oil, 7 film.
float4 pictureGem(float2 u, float hue) {
    if (uPattern > 2.5 && uPattern < 3.5) {
        float r = length(u);
        float a = atan(u.y, u.x);
        float slices = abs(fract(a * (4.0 + repeat(hue, 3.0)) + r * 2.2 + uTime * 0.04) - 0.5);
        float3 jewel = cosinePalette(hue + a * 0.08 + r * 0.1, uPalette);
        jewel *= 0.28 + 1.05 * smoothstep(0.22, 0.02, slices);
        float2 hl = u - float2(-0.22, 0.16);
        jewel += float3(1.0, 0.98, 0.95) * exp(-dot(hl, hl) * 12.0);
        jewel += cosinePalette(hue + 0.2, uPalette) * exp(-r * r * 5.0) * 0.35;
        return float4(jewel.x, jewel.y, jewel.z, smoothstep(1.02, 0.84, r));
    }
    float cluster = step(5.5, uPattern) * step(uPattern, 6.5);
    float3 col = float3(0.0);
    float cover = 0.0;
    for (int k = 0; k < 3; k++) {
        float fk = float(k);
        float use = cluster > 0.5 ? 1.0 : step(fk, 0.5);
        if (use < 0.5) continue;
        float2 c = float2(0.0);
        float rad = 0.92;
        float hk = hue;
        if (cluster > 0.5) {
            float a = fk * 2.094395 + uTime * 0.12;
            c = float2(cos(a), sin(a)) * 0.36;
            rad = 0.44;
            hk = hue + fk * 0.18;
        }
        float2 d = u - c;
        float r = length(d) / rad;
        float cv = smoothstep(1.04, 0.86, r);
        if (cv <= 0.001) continue;
        float folds = 5.0 + floor(repeat(hue * 2.0 + fk, 4.0));
        float2 f = foldDihedral(d, folds);
        float fringe = abs(fract(atan(f.y, f.x) * 2.1 + r * 1.6) - 0.5);
        float3 glass = cosinePalette(hk + fringe * 0.25 + r * 0.06, uPalette);
        float fres = pow(clamp(r, 0.0, 1.0), 1.2);
        float3 body = glass * (0.34 + 1.10 * fres);
        float2 hl = d - float2(-0.28, 0.34) * rad;
        body += float3(1.0, 0.98, 0.94) * exp(-dot(hl, hl) / max(rad * rad * 0.045, 0.00002));
        float ring = smoothstep(0.045, 0.0, abs(length(f) / max(rad, 0.001) - 0.40));
        body += float3(1.0, 0.95, 0.82) * ring * 0.75;
        body *= 0.80 + 0.20 * sin(uTime * 0.55 + hk * 5.0 + r * 7.0);
        col = mix(col, body, cv);
        cover = max(cover, cv);
    }
    return float4(col.x, col.y, col.z, cover);
}

float4 pictureFlower(float2 u, float hue) {
    if (uPattern > 9.5 && uPattern < 10.5) {
        float r = length(u);
        float a = atan(u.y, u.x);
        float arm = pow(abs(sin(a * 2.0 + sin(r * 14.0 - uTime * 0.22))), 6.0);
        float side = pow(abs(sin(a * 7.0 + r * 16.0 + hue)), 10.0);
        float3 frond = cosinePalette(hue + 0.12, uPalette) * (0.12 + arm * 1.45 + side * 0.65);
        frond += float3(0.85, 0.95, 1.0) * arm * arm * 0.35;
        return float4(frond.x, frond.y, frond.z, smoothstep(1.06, 0.18, r));
    }
    float petals = 6.0 + floor(repeat(uPattern + hue * 3.0, 4.0));
    if (uPattern > 16.5 && uPattern < 17.5) petals = 8.0 + floor(repeat(hue * 2.0, 2.0));
    float breathe = 0.84 + 0.16 * sin(uTime * 0.42 + hue * 4.0);
    float a = atan(u.y, u.x) + uTime * 0.08;
    float r = length(u);
    float wave = pow(0.5 + 0.5 * cos(a * petals + hue), 0.40);
    float shape = (0.22 + 0.80 * wave) * breathe;
    float cover = smoothstep(shape + 0.07, shape - 0.03, r);
    float3 petal = cosinePalette(hue + wave * 0.25, uPalette) * (0.50 + 0.85 * wave);
    petal = mix(petal, float3(1.0, 0.96, 0.74), exp(-dot(u - float2(-0.08, 0.10), u - float2(-0.08, 0.10)) * 16.0));
    petal = mix(petal, float3(0.99, 0.84, 0.32), smoothstep(0.20, 0.02, r));
    return float4(petal.x, petal.y, petal.z, cover);
}

float4 pictureStar(float2 u, float hue) {
    if (uPattern > 7.5 && uPattern < 8.5) {
        float r = length(u);
        float a = atan(u.y, u.x);
        float streak = pow(abs(sin(a * 6.0 + sin(r * 8.0 - uTime * 0.65) + hue)), 10.0);
        float3 burst = cosinePalette(hue + r * 0.6, uPalette) * streak * 1.7 * exp(-r * 1.15);
        burst += float3(1.0, 0.96, 0.88) * exp(-r * r * 12.0);
        return float4(burst.x, burst.y, burst.z, smoothstep(1.04, 0.12, r));
    }
    float points = 5.0 + floor(repeat(hue * 2.0 + uPattern, 4.0));
    float d = starDist(rot(u, uTime * 0.10), points, 0.30, 0.98);
    float cover = smoothstep(0.05, -0.03, d);
    float3 col = cosinePalette(hue + atan(u.y, u.x) * 0.06, uPalette);
    col *= 0.40 + 0.85 * smoothstep(0.15, -0.45, d);
    float inner = starDist(rot(u, 0.35 + uTime * 0.16), points, 0.12, 0.40);
    col = mix(col, cosinePalette(hue + 0.33, uPalette) * 1.25, smoothstep(0.03, -0.05, inner));
    col = mix(col, float3(1.0, 0.93, 0.64), smoothstep(0.028, 0.0, abs(d)));
    return float4(col.x, col.y, col.z, cover);
}

float3 plateJulia(float2 u, float hue) {
    float2 z = u * 1.05;
    float2 c = float2(-0.74 + 0.06 * sin(uTime * 0.18 + hue), 0.19 + 0.04 * cos(uTime * 0.15));
    float m = 0.0;
    for (int i = 0; i < 10; i++) {
        z = float2(z.x * z.x - z.y * z.y, 2.0 * z.x * z.y) + c;
        m = float(i);
        if (dot(z, z) > 16.0) break;
    }
    return cosinePalette(hue + m * 0.09, uPalette) * (0.32 + 0.70 * fract(m * 0.17 + hue));
}

float signatureKind() {
    float id = uPattern;
    if (id < 0.5) return 0.0;
    if (id < 1.5) return 1.0;
    if (id < 2.5) return 2.0;
    if (id < 3.5) return 0.0;
    if (id < 4.5) return 3.0;
    if (id < 5.5) return 6.0;
    if (id < 6.5) return 0.0;
    if (id < 7.5) return 4.0;
    if (id < 8.5) return 5.0;
    if (id < 9.5) return 7.0;
    if (id < 10.5) return 4.0;
    if (id < 11.5) return 2.0;
    if (id < 12.5) return 5.0;
    if (id < 13.5) return 3.0;
    if (id < 14.5) return 2.0;
    if (id < 15.5) return 7.0;
    if (id < 16.5) return 6.0;
    if (id < 17.5) return 4.0;
    if (id < 18.5) return 7.0;
    return 6.0;
}

float4 pictureShard(float2 u, float hue) {
    float2 p = rot(u, 0.4 + hue * 1.7 + uTime * 0.05);
    float2 a = abs(p);
    float stripes = 2.0 + floor(repeat(uPattern, 3.0));
    float diamond = a.x * (0.62 + 0.12 * stripes) + a.y * 1.15;
    float cover = smoothstep(1.06, 0.90, diamond);
    float lead = smoothstep(0.05, 0.0, abs(p.x));
    lead = max(lead, smoothstep(0.045, 0.0, abs(p.y * 0.65 + p.x * 0.55)));
    lead = max(lead, smoothstep(0.04, 0.0, abs(p.y * 0.45 - p.x * 0.85)));
    float region = fract(p.x * stripes + p.y * 1.3 + hue);
    float3 glass = cosinePalette(hue + region * 0.55, uPalette);
    glass *= 0.48 + 0.75 * clamp(diamond, 0.0, 1.0);
    glass += float3(1.0, 0.97, 0.90) * exp(-dot(p - float2(-0.22, 0.28), p - float2(-0.22, 0.28)) * 8.0) * 0.5;
    glass = mix(glass, float3(0.07, 0.05, 0.045), clamp(lead, 0.0, 1.0));
    return float4(glass.x, glass.y, glass.z, cover);
}

float4 pictureRose(float2 u, float hue) {
    float r = length(u);
    float a = atan(u.y, u.x);
    if (uPattern > 13.5 && uPattern < 14.5) {
        float k = 3.0 + floor(repeat(hue * 3.0, 3.0));
        float rose = abs(cos(k * a + uTime * 0.16));
        float line = smoothstep(0.055, 0.0, abs(r - (0.22 + rose * 0.64)));
        float3 col = cosinePalette(hue + rose * 0.45, uPalette) * (0.22 + line * 1.35);
        col += cosinePalette(hue + 0.18, uPalette) * exp(-r * r * 3.2) * 0.4;
        return float4(col.x, col.y, col.z, smoothstep(1.04, 0.2, r));
    }
    float petals = 5.0 + floor(repeat(uPattern * 0.5 + hue * 2.0, 5.0));
    float petal = pow(0.5 + 0.5 * cos(a * petals + hue + uTime * 0.07), 0.45);
    float rings = r * (1.7 + repeat(uPattern, 2.0));
    float band = fract(rings);
    float scallop = 0.28 + 0.55 * petal;
    float3 glass = cosinePalette(hue + floor(rings) * 0.13 + petal * 0.28, uPalette);
    float3 col = glass * (0.26 + 1.05 * smoothstep(scallop + 0.05, scallop - 0.32, band));
    col = mix(col, float3(0.98, 0.84, 0.42), smoothstep(0.04, 0.0, abs(band - scallop)));
    col = mix(col, float3(0.97, 0.88, 0.58), pow(abs(sin(a * petals)), 12.0) * 0.7);
    col += float3(1.0, 0.95, 0.86) * exp(-r * r * 6.0) * 0.4;
    return float4(col.x, col.y, col.z, smoothstep(1.02, 0.84, r));
}

float4 pictureWheel(float2 u, float hue) {
    float r = length(u);
    float a = atan(u.y, u.x);
    if (uPattern > 12.5 && uPattern < 13.5) {
        float arms = 3.0 + floor(repeat(uFolds, 4.0));
        float s1 = fract(a * 0.15915494 * arms - log(r + 0.04) * 0.85 + uTime * 0.05 + hue);
        float rib = smoothstep(0.11, 0.0, abs(s1 - 0.5));
        float3 col = cosinePalette(hue + s1, uPalette) * (0.12 + rib * (0.7 + 0.8 * exp(-r * 1.1)));
        col += cosinePalette(hue + 0.12, uPalette) * exp(-r * r * 8.0);
        return float4(col.x, col.y, col.z, smoothstep(1.05, 0.16, r));
    }
    float spokes = 5.0 + floor(repeat(uPattern + hue * 2.0, 5.0));
    float seg = repeat(a + uTime * (0.22 + 0.08 * hue), 6.2831853 / spokes);
    float spoke = smoothstep(0.07, 0.0, abs(seg - 3.14159265 / spokes));
    float wedge = seg * spokes / 6.2831853;
    float3 col = cosinePalette(hue + wedge, uPalette) * (0.32 + 0.95 * smoothstep(0.96, 0.12, r));
    col += float3(1.0, 0.92, 0.62) * (smoothstep(0.05, 0.0, abs(r - 0.76)) + spoke) * 0.85;
    col += cosinePalette(hue + 0.45, uPalette) * smoothstep(0.2, 0.0, r);
    return float4(col.x, col.y, col.z, smoothstep(1.02, 0.86, r));
}

float4 pictureOil(float2 u, float hue) {
    if (uPattern > 15.5 && uPattern < 16.5) {
        float3 julia = plateJulia(u, hue);
        return float4(julia.x, julia.y, julia.z, smoothstep(1.04, 0.86, length(u)));
    }
    float2 p = rot(u, hue + uTime * 0.04);
    float t = uTime * 0.35;
    p += float2(sin(p.y * 3.2 + t + hue), cos(p.x * 2.8 - t)) * 0.18;
    float n = sin(p.x * 5.0 + t) * sin(p.y * 4.0 - t * 0.8);
    n += 0.55 * sin(p.x * 9.0 - p.y * 7.0 + t * 1.3);
    float cells = abs(sin(n * 3.0 + t));
    float3 col = mix(cosinePalette(hue + n * 0.25, uPalette), cosinePalette(hue + 0.38 + n * 0.15, uPalette), smoothstep(0.15, 0.85, cells));
    col *= 0.55 + 0.65 * (0.5 + 0.5 * clamp(n, -1.0, 1.0));
    if (uPattern > 18.5) {
        float cloud = 0.5 + 0.5 * sin(p.x * 4.2 + n * 3.0 + t);
        float ridge = pow(abs(sin(p.y * 5.0 - n * 2.0 + t * 0.7)), 3.0);
        col = mix(cosinePalette(hue, uPalette) * 0.12, cosinePalette(hue + 0.4, uPalette) * 1.5, cloud);
        col += float3(0.95, 0.96, 1.0) * ridge * 0.8;
    }
    col += float3(1.0, 0.97, 0.9) * pow(max(sin(n * 6.0 + p.x * 4.0 + t), 0.0), 8.0) * 0.4;
    return float4(col.x, col.y, col.z, smoothstep(1.04, 0.86, length(u)));
}

float4 pictureFilm(float2 u, float hue) {
    float r = length(u);
    float a = atan(u.y, u.x);
    if (uPattern > 17.5 && uPattern < 18.5) {
        float wedge = step(0.0, sin(a * 3.0 + uTime * 0.25 + hue));
        float3 dark = cosinePalette(hue, uPalette) * 0.12;
        float3 bright = cosinePalette(hue + 0.33, uPalette) * 1.65;
        float3 col = mix(dark, bright, wedge);
        col += float3(0.96, 0.98, 1.0) * smoothstep(0.06, 0.0, abs(r - 0.55));
        col += float3(1.0, 0.96, 0.86) * exp(-r * r * 10.0) * 0.85;
        return float4(col.x, col.y, col.z, smoothstep(1.04, 0.84, r));
    }
    if (uPattern > 14.5 && uPattern < 15.5) {
        float2 z = u * 0.85;
        float layers = 0.0;
        for (int i = 0; i < 3; i++) {
            z = foldDihedral(z, 6.0);
            float2 c = float2(0.55, 0.0);
            float2 d = z - c;
            float dd = max(dot(d, d), 0.002);
            if (dd > 0.28) {
                z = c + d * (0.28 / dd);
                layers += 1.0;
            }
        }
        float cell = abs(fract(atan(z.y, z.x) * 1.1 + layers * 0.2) - 0.5);
        float3 col = cosinePalette(hue + layers * 0.16 + cell, uPalette) * (0.35 + 0.9 * cell);
        return float4(col.x, col.y, col.z, smoothstep(1.02, 0.82, r));
    }
    float freq = 14.0 + repeat(uPattern, 5.0) * 2.5;
    float retard = r * freq + 2.0 * sin(a * 3.0 + uTime * 0.22 + hue) + sin(r * 9.0 - uTime * 0.18);
    float bands = 0.5 + 0.5 * cos(retard);
    float3 col = cosinePalette(fract(hue + retard * 0.04), uPalette) * (0.22 + bands);
    col += float3(1.0, 0.98, 0.95) * pow(bands, 8.0) * 0.22;
    return float4(col.x, col.y, col.z, smoothstep(1.03, 0.84, r));
}

float4 picture(float2 u, float kind, float hue) {
    float4 pic;
    if (kind < 0.5) pic = pictureGem(u, hue);
    else if (kind < 1.5) pic = pictureShard(u, hue);
    else if (kind < 2.5) pic = pictureRose(u, hue);
    else if (kind < 3.5) pic = pictureWheel(u, hue);
    else if (kind < 4.5) pic = pictureFlower(u, hue);
    else if (kind < 5.5) pic = pictureStar(u, hue);
    else if (kind < 6.5) pic = pictureOil(u, hue);
    else pic = pictureFilm(u, hue);
    if (uWild < 0.5) return pic;
    float r = length(u);
    float a = atan(u.y, u.x);
    float2 cell = float2(floor(a * 1.35 + hue * 5.0), floor(r * 4.0));
    float n = hash21(cell + float2(uPalette + 1.3, uSeed * 0.017 + 4.0));
    float luma = dot(max(pic.xyz, float3(0.0)), float3(0.2126, 0.7152, 0.0722));
    float3 ink = hsv2rgb(fract(n + uHue), 0.86, 0.76 + 0.24 * hash21(cell + 7.0));
    ink *= 0.30 + 1.40 * luma;
    return float4(ink.x, ink.y, ink.z, pic.w);
}

float cellAngle() {
    if (uField < 1.5) return 3.1415926535 / max(uFolds, 2.0);
    if (uField < 2.5) return 1.0471975512;
    if (uField < 3.5) return 0.7853981634;
    return 0.5235987756;
}

float cellReach() {
    // Dihedral q is 0 at the hub and about 1 at the screen edge.
    if (uField < 1.5) return 1.0;
    // One hex or square. The screen corner sits near q = 0.46.
    return 0.52;
}

// Four pictures cross the one object cell. ParadeMargin / ParadeVisibleCount in MotionMath
// use the same trip (0.32 * sin at 0.15, quarter-turn offsets), margin (2.30 + 0.90 * breath),
// and half-width (1.45 to 2.05).
float3 parade(float2 q) {
    float angle = cellAngle();
    float reach = cellReach();
    float seed = repeat(uSeed, 97.0);
    float breath = 0.5 + 0.5 * sin(uTime * 0.11 + seed * 0.017);
    float m = 2.30 + 0.90 * breath;
    float mode = floor(repeat(seed * 0.17 + uPattern * 1.3, 4.0));
    float baseKind = signatureKind();
    // Granularity sizes the pieces inside this one instrument. It does not add instruments.
    float g = clamp((uScale - 0.72) / 3.15, 0.0, 1.0);
    float3 col = float3(0.012, 0.008, 0.022);
    float wash = 0.5 + 0.5 * sin(length(q) * 2.4 - uTime * 0.10);
    col += cosinePalette(0.42 + wash * 0.06, uPalette) * (0.05 + 0.04 * wash);

    float mid = 0.48 * reach;
    for (int i = 0; i < 4; i++) {
        float id = float(i);
        float h = hash21(float2(id + 1.3, seed + 2.0));
        // A sine trip, not a sawtooth. The old wrap teleported any picture that
        // still covered the cell. Amplitude stays inside the margin so the
        // wedge never empties. Peak speed matches the old 0.048 march.
        float s = 0.5 + 0.32 * sin(uTime * 0.15 + id * 1.57079632679);
        float gate = mix(-m, 1.0 + m, s);
        float lane = clamp(0.06 + 0.78 * hash21(float2(id + 4.0, seed * 0.37 + 1.2)) + 0.05 * sin(uTime * 0.17 + id), 0.05, 0.92);
        float across = gate;
        float radN = lane;
        if (mode < 0.5) {
            radN = lane;
        } else if (mode < 1.5) {
            radN = clamp(lane + 0.16 * sin(s * 6.2831853 + id * 1.4), 0.05, 0.92);
        } else if (mode < 2.5) {
            radN = clamp(0.90 - 0.70 * s + 0.05 * sin(uTime * 0.21 + id), 0.06, 0.92);
        } else {
            radN = 0.18 + repeat(id, 2.0) * 0.42;
        }
        if (id < 0.5) radN = min(radN, 0.32);
        float rad = radN * reach;
        float ang = angle * across;
        float axisC = cos(ang);
        float axisS = sin(ang);
        float2 center = float2(axisC, axisS) * rad;
        float rAcross = clamp(mix(2.05, 1.45, g) + (h - 0.5) * 0.16, 1.45, 2.05);
        float sz = mid * angle * rAcross;
        // High fold counts would otherwise shrink each picture into its own icon.
        sz = max(sz, 0.40 * reach);
        sz *= 0.86 + 0.18 * sin(uTime * 0.36 + h * 5.1);
        float2 d = q - center;
        float reachOut = sz * 2.2;
        if (dot(d, d) > reachOut * reachOut) continue;
        float along = d.x * axisC + d.y * axisS;
        float lat = d.x * (-axisS) + d.y * axisC;
        float spin = uTime * 0.32 * (h > 0.5 ? 1.0 : -1.0) + id;
        float2 u = rot(float2(lat / max(sz, 0.0008), along / max(sz * 1.7, 0.0008)), spin);
        if (dot(u, u) > 1.35) continue;
        float guest = 0.0;
        if (id > 1.5 && id < 2.5) guest = 3.0;
        else if (id > 2.5) guest = 5.0;
        float kind = repeat(baseKind + guest, 8.0);
        float hue = fract(h * 0.83 + guest * 0.11);
        float4 pic = picture(u, kind, hue);
        float halo = exp(-pow(max(length(u) - 0.72, 0.0) * 3.2, 2.0));
        col += pic.xyz * halo * 0.16;
        col = mix(col, mix(col, pic.xyz, 0.74), pic.w);
    }
    return col;
}


half4 main(float2 frag) {
    float2 res = float2(max(uWidth, 1.0), max(uHeight, 1.0));
    float shortSide = min(res.x, res.y);
    float2 uv = (frag - 0.5 * res) / shortSide;
    uv = rot(uv, uSpin);

    // One kaleidoscope fills the frame. corner is the screen corner in uv.
    // A field used to stamp that kaleidoscope across the screen; the corner now
    // stays inside a single cell (hex apothem 0.5, square half-side 0.5).
    float aspect = max(res.x, res.y) / shortSide;
    float corner = 0.5 * sqrt(aspect * aspect + 1.0);
    float2 p = uv;
    float2 q = uv;
    if (uField < 0.5) {
        p = uv * 2.0;
        q = foldDihedral(p, uFolds);
    } else if (uField < 1.5) {
        p = uv * (1.0 / corner);
        q = foldDihedral(p, uFolds);
    } else if (uField < 2.5) {
        p = uv * (0.46 / corner);
        q = foldEquil(p);
    } else if (uField < 3.5) {
        p = uv * (0.46 / corner) + float2(0.5, 0.5);
        q = foldRight(p);
    } else {
        p = uv * (0.46 / corner);
        q = foldScalene(p);
    }
    float3 col = parade(q);
    float luma = dot(col, float3(0.2126, 0.7152, 0.0722));
    col = mix(float3(luma), col, 1.14);
    col *= uGlow;

    float r = length(uv);
    if (uField < 0.5) {
        float mask = smoothstep(0.508, 0.478, r);
        float rim = exp(-pow(abs(r - 0.492) * 30.0, 2.0));
        float hair = exp(-pow(abs(r - 0.455) * 46.0, 2.0));
        col += cosinePalette(0.08 + r * 2.0, uPalette) * rim * 0.55;
        col += float3(1.0, 0.95, 0.82) * hair * 0.22;
        col *= 0.74 + 0.26 * smoothstep(0.48, 0.02, r);
        float3 room = float3(0.010, 0.009, 0.016);
        col = mix(room, col, mask);
    } else {
        col *= 0.84 + 0.16 * smoothstep(0.78, 0.12, r);
    }

    float lift = clamp(max(col.x, max(col.y, col.z)), 0.0, 1.6);
    col += col * pow(lift, 3.0) * 0.12;
    col = aces(max(col, float3(0.0)));
    col = float3(pow(col.x, 0.94), pow(col.y, 0.94), pow(col.z, 0.94));
    return half4(col.x, col.y, col.z, 1.0);
}";
}
